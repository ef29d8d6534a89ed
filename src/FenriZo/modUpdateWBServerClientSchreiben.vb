' Writes the locally edited dictionary entries from the staWoerterbuchProduktion table into the
' database opened with strConnectionWBWrite. Rows flagged upNeu are inserted, rows flagged
' upDelete are deleted, and every other row is updated. For new entries, and for updated entries
' flagged upDownload, the term and link rows are then replaced with the ones returned by
' aktRENBEDORService.UpdateWBDaten. WriteUpdateWBServerClient is the public entry point: it opens
' the shared connection, copies its arguments into module fields, and calls WriteStruktur, which
' reads only those fields and reports through subMeldung. Progress text and values travel through
' fields of the passed form, each followed by ReportProgress(0) on the passed worker. Cancellation
' is checked before the write, once per entry, and after the write, and a cancelled run returns
' False.
Imports System.Data.OleDb
Imports System.ComponentModel
Module modUpdateWBServerClientSchreiben

    ''' <summary>
    ''' Opened by WriteUpdateWBServerClient and used by every command in WriteStruktur; it stays
    ''' open for the whole run and is closed and disposed only in WriteUpdateWBServerClient.
    ''' </summary>
    Private myConnData As OleDbConnection
    ''' <summary>
    ''' Holds the caller's own DataSet object, so WriteStruktur reads the caller's rows directly
    ''' rather than a copy.
    ''' </summary>
    Private dsUpdate As DataSet


    ''' <summary>
    ''' Form whose public fields receive the log text and progress values; WriteUpdateWBServerClient
    ''' must set it before subMeldung or WriteStruktur run.
    ''' </summary>
    Private frmAktLokalWebUpdate As frmLokalWebUpdate
    ''' <summary>
    ''' Worker used for the cancellation checks and ReportProgress calls; because module fields are
    ''' shared by all callers, only one run should use this module at a time.
    ''' </summary>
    Private bgwAktCopyThread As BackgroundWorker

    ''' <summary>
    ''' Supplies the term and link rows for an entry through UpdateWBDaten.
    ''' </summary>
    Private aktRENBEDORService As RENBEDORService

    ''' <summary>
    ''' These six values are copied from the arguments of WriteUpdateWBServerClient and passed
    ''' unchanged to each UpdateWBDaten call.
    ''' </summary>
    Private strName As String
    Private strOrt As String
    Private strLizenzkey As String
    Private strRegistrierkey As String
    Private strFreischaltkey As String
    Private strMachineID As String

    Private Structure WriteClient
        Dim strIDIndex As String
        Dim strMeldung As String
    End Structure

    ''' <summary>
    ''' Returns True only when the connection opened, no cancellation was pending before or after
    ''' WriteStruktur, and no exception escaped WriteStruktur; every other path leaves the result at
    ''' its default False. Fill errors that WriteStruktur catches itself only show a message box and
    ''' do not change the result.
    ''' </summary>
    Public Function WriteUpdateWBServerClient(ByRef dsClientUPDaten As DataSet, ByRef aktFRMLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As System.ComponentModel.BackgroundWorker, ByRef aktLocalRENBEDORService As RENBEDORService, ByVal strLocalMachineID As String, ByVal strLocalName As String, ByVal strLocalOrt As String, ByVal strLocalLizenzkey As String, ByVal strLocalRegistrierkey As String, ByVal strLocalFreischaltkey As String) As Boolean
        Try
            ' A failure to open shows a message box and returns False before any module field is
            ' set, so values from an earlier run stay in the fields.
            myConnData = New OleDbConnection(strConnectionWBWrite)
            myConnData.Open()
        Catch ex As Exception
            myConnData.Dispose()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
            Exit Function
        End Try

        ' A cancellation requested before any work begins returns False with nothing written.
        If bgwCopyThread.CancellationPending = True Then
            myConnData.Dispose()
            Exit Function
        End If

        ' WriteStruktur and subMeldung read only these fields, never the arguments, so they must
        ' be filled before WriteStruktur is called.
        dsUpdate = dsClientUPDaten
        frmAktLokalWebUpdate = aktFRMLokalWebUpdate
        bgwAktCopyThread = bgwCopyThread
        aktRENBEDORService = aktLocalRENBEDORService

        strName = strLocalName
        strOrt = strLocalOrt
        strLizenzkey = strLocalLizenzkey
        strRegistrierkey = strLocalRegistrierkey
        strFreischaltkey = strLocalFreischaltkey
        strMachineID = strLocalMachineID

        Try
            ' Exceptions that escape WriteStruktur, such as a failed insert, delete or service
            ' call, land in the Catch below; no transaction is opened in this module, so
            ' statements already executed stay as they are.
            WriteStruktur()

            ' WriteStruktur leaves its loop early on cancellation but returns normally, so this
            ' second check is what turns a cancelled run into False, even though earlier entries
            ' were already written.
            If bgwCopyThread.CancellationPending = True Then
                myConnData.Dispose()
                Exit Function
            End If

            myConnData.Close()
            WriteUpdateWBServerClient = True

        Catch ex As Exception
            subMeldung("Fehler Datenschreiben")
            MsgBox(ex.Message)
        End Try


        ' Reached on both the success path and the exception path; Close on a connection that is
        ' already closed does not throw.
        myConnData.Close()
        myConnData.Dispose()

    End Function

    ''' <summary>
    ''' Prepends a timestamped line, so the newest message sits at the top of the log text, and also
    ''' shows the message as the detail caption. ReportProgress(0) carries no data of its own,
    ''' because the text travels through the form fields, and it throws if the worker does not have
    ''' WorkerReportsProgress enabled.
    ''' </summary>
    Private Sub subMeldung(ByVal strMeldung As String)
        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " " & strMeldung & vbNewLine & frmAktLokalWebUpdate.strCopyTxtLogText
        frmAktLokalWebUpdate.strCopyPgbDetailText = strMeldung
        Application.DoEvents()

        bgwAktCopyThread.ReportProgress(0)
    End Sub

    ''' <summary>
    ''' Visits every row of the local staWoerterbuchProduktion table and picks one of three actions:
    ''' insert when upNeu is True, delete when upDelete is True, otherwise update. upNeu is tested
    ''' first, so a row with both flags is inserted, not deleted. New entries always fetch their
    ''' terms and links from the service, while updated entries fetch them only when upDownload is
    ''' True.
    ''' </summary>
    Private Function WriteStruktur() As String

        ' Each statement gets a fresh command, adapter or builder, which is disposed once that
        ' statement has run.
        Dim mynewCommand As OleDbCommand
        Dim myda As OleDbDataAdapter
        Dim mycb As OleDbCommandBuilder

        Dim strSQL As String

        ' Holds whatever was last read from the database: the entry table, then the Inhalt schema,
        ' then the Links schema. Each step disposes the previous instance and creates a new one,
        ' so column schemas never mix between tables.
        Dim dtServer As New DataTable
        Dim myColumn As DataColumn
        Dim myRow As DataRow
        Dim serverRow As DataRow

        Dim rowsAktUpdate() As DataRow
        Dim rowAktUpdate As DataRow
        ' Counts the rows written to the current child table for the detail progress bar; it is
        ' reset at the start of each entry and before each child table.
        Dim intRow As Long = 0

        Dim aktUpdateWebDetail As UpdateWebDetail


        ' Only rows with upAenderung True count toward this first maximum. For example, 4 flagged
        ' rows out of 10 give a maximum of 4, while the loop still visits all 10.
        rowsAktUpdate = dsUpdate.Tables("staWoerterbuchProduktion").Select("upAenderung = True")
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = rowsAktUpdate.Length
        intRow = 0
        frmAktLokalWebUpdate.strCopyPgbDetailText = ""
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        bgwAktCopyThread.ReportProgress(0)
        Application.DoEvents()

        subMeldung("Wörterbuch Produktion wird überprüft")

        ' The loop walks every row of the table. rowsAktUpdate above only supplies the progress
        ' maximum.
        For Each rowAktUpdate In dsUpdate.Tables("staWoerterbuchProduktion").Rows


            ' Cancellation is checked once per entry, so an entry already in progress, child rows
            ' included, is finished before the loop stops.
            If bgwAktCopyThread.CancellationPending = True Then Exit For

            ' Each entry starts with the detail bar at 0 and the default caption; the add and
            ' update branches later rescale the maximum for their child tables.
            intRow = 0
            frmAktLokalWebUpdate.strCopyPgbDetailText = "Wörterbuch Produktion wird überprüft"
            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
            bgwAktCopyThread.ReportProgress(0)
            Application.DoEvents()

            ' Add branch. The whole staWoerterbuchProduktion table is read only for its column
            ' schema; the filled rows are Unchanged, so the Update below inserts just the one row
            ' added here. For example, 50 existing rows plus one new row produce a single INSERT.
            If rowAktUpdate.Item("upNeu") = True Then
                '######################## add

                '###################### download

                Try
                    strSQL = "SELECT IDWoerterbuchProduktion, Bezeichnung, Stichdatum, Aenderungsdatum, CountBegriffe, CountLink, nAktiv"
                    strSQL &= " FROM staWoerterbuchProduktion"

                    mynewCommand = New OleDbCommand(strSQL, myConnData)

                    dtServer.Dispose()
                    dtServer = New DataTable

                    myda = New OleDbDataAdapter(mynewCommand)
                    ' A Fill failure only shows a message box, and processing of the entry
                    ' continues with whatever dtServer then holds.
                    myda.Fill(dtServer)

                Catch ex As Exception

                    MsgBox(ex.Message)
                Finally
                    myda.Dispose()
                    mynewCommand.Dispose()
                End Try


                ' NewRow takes the schema read above; the row enters the table in the Added state,
                ' which is what makes the adapter generate an INSERT for it.
                myRow = dtServer.NewRow
                myRow.BeginEdit()
                For Each myColumn In dtServer.Columns

                    ' Values are copied by the destination column names. rowAktUpdate must contain
                    ' every local column, or Item throws. Extra columns in rowAktUpdate are ignored.
                    myRow.Item(myColumn.ColumnName) = rowAktUpdate.Item(myColumn.ColumnName)

                Next

                myRow.EndEdit()
                dtServer.Rows.Add(myRow)


                strSQL = "SELECT IDWoerterbuchProduktion, Bezeichnung, Stichdatum, Aenderungsdatum, CountBegriffe, CountLink, nAktiv"
                strSQL &= " FROM staWoerterbuchProduktion"

                ' Update never runs this SELECT. The command builder uses it to find the table,
                ' columns and key, so it can generate INSERT and UPDATE statements whose
                ' parameters match dtServer's columns. GetUpdateCommand throws if the SELECT
                ' yields no primary key or unique column.
                myda = New OleDbDataAdapter(strSQL, myConnData)
                mycb = New OleDbCommandBuilder(myda)

                myda.InsertCommand = mycb.GetInsertCommand
                myda.UpdateCommand = mycb.GetUpdateCommand

                ' No local Try surrounds this call, so a failed insert, for example a duplicate
                ' key, leaves WriteStruktur and ends the whole run through the Catch in
                ' WriteUpdateWBServerClient.
                myda.Update(dtServer)
                dtServer.AcceptChanges()


                mycb.Dispose()
                myda.Dispose()

                'Download Server
                aktUpdateWebDetail = aktRENBEDORService.UpdateWBDaten(rowAktUpdate.Item("IDWoerterbuchProduktion"), Now, Now, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, False)

                ' The entry row was inserted before the service was asked. A non-empty strMeldung
                ' therefore leaves the new entry in place, writes no terms or links for it, and
                ' only logs the message. An empty strMeldung counts as success, and dsServerDaten
                ' must then contain the tables staWoerterbuchProduktionInhalt and
                ' staWoerterbuchProduktionLinks.
                If aktUpdateWebDetail.strMeldung <> "" Then

                    frmAktLokalWebUpdate.strCopyTxtLogText = Now & " Wörterbuch Detail Serverabfrage wurde mit der Meldung" & vbNewLine & vbNewLine & aktUpdateWebDetail.strMeldung & vbNewLine & vbNewLine & "beendet!" & vbNewLine & frmAktLokalWebUpdate.strCopyTxtLogText
                    frmAktLokalWebUpdate.strCopyPgbGesamtText = "Wörterbuch Serverabfrage wurde mit einer Meldung beendet (siehe Details)!"
                    frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    bgwAktCopyThread.ReportProgress(0)
                    Application.DoEvents()

                Else

                    ' Existing child rows for this ID are removed first, so the rows from the
                    ' service replace them rather than add to them. The ? placeholder is
                    ' positional in OleDb, so the parameter name plays no part in matching, and
                    ' the ID is bound as text.
                    strSQL = "DELETE FROM staWoerterbuchProduktionInhalt WHERE IDWoerterbuchProduktion = ?"
                    mynewCommand = New OleDbCommand(strSQL, myConnData)
                    mynewCommand.Parameters.AddWithValue("@IDWoerterbuchProduktion", rowAktUpdate.Item("IDWoerterbuchProduktion").ToString())
                    mynewCommand.ExecuteNonQuery()
                    mynewCommand.Dispose()

                    strSQL = "DELETE FROM staWoerterbuchProduktionLinks WHERE IDWoerterbuchProduktion = ?"
                    mynewCommand = New OleDbCommand(strSQL, myConnData)
                    mynewCommand.Parameters.AddWithValue("@IDWoerterbuchProduktion", rowAktUpdate.Item("IDWoerterbuchProduktion").ToString())
                    mynewCommand.ExecuteNonQuery()
                    mynewCommand.Dispose()

                    Try
                        ' The WHERE on an empty ID is there to read the column schema. Any rows it
                        ' did match would be Unchanged after Fill and not written again, so only
                        ' the server rows added below are inserted.
                        strSQL = "SELECT IDWoerterbuchProduktionInhalt, IDWoerterbuchProduktion, IDBegriff, Begriff, BegriffRTF, Kurz, KurzRTF, IDProduktVersion, IDWeiterePublikationen, IDOrganisation, Abkuerzung, Definition, DefinitionRTF, Expertenanmerkung, Quellen, Anmerkungen, Langdefinitionen, BildLink, BildDatei, BildExt, BildBezeichnung, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Veraltet, nAktiv, BegriffBook, BegriffMitKurz, strInhaltNummer, PubArt, Sortierung, Seite"
                        strSQL &= " FROM staWoerterbuchProduktionInhalt"
                        strSQL &= " WHERE IDWoerterbuchProduktion =''"

                        mynewCommand = New OleDbCommand(strSQL, myConnData)

                        dtServer.Dispose()
                        dtServer = New DataTable

                        myda = New OleDbDataAdapter(mynewCommand)
                        myda.Fill(dtServer)

                    Catch ex As Exception

                        MsgBox(ex.Message)
                    Finally

                        myda.Dispose()
                        mynewCommand.Dispose()
                    End Try

                    intRow = 0
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    ' The detail bar is rescaled to this table's server row count. With 3 server
                    ' rows the value then moves 1, 2, 3 against a maximum of 3.
                    frmAktLokalWebUpdate.intCopyPgbDetailMaximum = aktUpdateWebDetail.dsServerDaten.Tables("staWoerterbuchProduktionInhalt").Rows.Count
                    frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    Application.DoEvents()
                    bgwAktCopyThread.ReportProgress(0)

                    frmAktLokalWebUpdate.strCopyPgbDetailText = "Wörterbuch Produktion Begriffe werden geschrieben"
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    Application.DoEvents()
                    bgwAktCopyThread.ReportProgress(0)

                    ' Columns are copied by dtServer's column names, so each server row must have
                    ' every one of these columns or Item throws; extra server columns are ignored.
                    ' One progress report is sent per row.
                    For Each serverRow In aktUpdateWebDetail.dsServerDaten.Tables("staWoerterbuchProduktionInhalt").Rows

                        myRow = dtServer.NewRow
                        myRow.BeginEdit()
                        For Each myColumn In dtServer.Columns
                            myRow.Item(myColumn.ColumnName) = serverRow.Item(myColumn.ColumnName)
                        Next

                        myRow.EndEdit()
                        dtServer.Rows.Add(myRow)

                        intRow += 1

                        frmAktLokalWebUpdate.intCopyPgbDetailValue = intRow
                        Application.DoEvents()
                        bgwAktCopyThread.ReportProgress(0)
                    Next

                    strSQL = "SELECT IDWoerterbuchProduktionInhalt, IDWoerterbuchProduktion, IDBegriff, Begriff, BegriffRTF, Kurz, KurzRTF, IDProduktVersion, IDWeiterePublikationen, IDOrganisation, Abkuerzung, Definition, DefinitionRTF, Expertenanmerkung, Quellen, Anmerkungen, Langdefinitionen, BildLink, BildDatei, BildExt, BildBezeichnung, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Veraltet, nAktiv, BegriffBook, BegriffMitKurz, strInhaltNummer, PubArt, Sortierung, Seite"
                    strSQL &= " FROM staWoerterbuchProduktionInhalt"

                    myda = New OleDbDataAdapter(strSQL, myConnData)
                    mycb = New OleDbCommandBuilder(myda)
                    myda.InsertCommand = mycb.GetInsertCommand
                    myda.UpdateCommand = mycb.GetUpdateCommand
                    ' One Update call issues one INSERT per added term row. As with the entry
                    ' insert, a failure here is not caught locally and ends the run. dtServer is
                    ' not accepted afterwards because it is replaced right away.
                    myda.Update(dtServer)

                    mycb.Dispose()
                    myda.Dispose()

                    Try
                        ' Same schema-only read as for the terms, now for the link rows.
                        strSQL = "SELECT IDWoerterbuchProduktionLinks, IDWoerterbuchProduktion, IDBegriffLinks, IDBegriff, IDBegriffZU, BStart, BEnde, LinkText, Word, Veraltet, nAktiv"
                        strSQL &= " FROM staWoerterbuchProduktionLinks"
                        strSQL &= " WHERE IDWoerterbuchProduktion =''"

                        mynewCommand = New OleDbCommand(strSQL, myConnData)

                        dtServer.Dispose()
                        dtServer = New DataTable

                        myda = New OleDbDataAdapter(mynewCommand)
                        myda.Fill(dtServer)

                    Catch ex As Exception
                        MsgBox(ex.Message)
                    Finally

                        myda.Dispose()
                        mynewCommand.Dispose()
                    End Try

                    intRow = 0
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    ' The detail bar is rescaled again, this time to the number of link rows in
                    ' the reply.
                    frmAktLokalWebUpdate.intCopyPgbDetailMaximum = aktUpdateWebDetail.dsServerDaten.Tables("staWoerterbuchProduktionLinks").Rows.Count
                    frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    Application.DoEvents()
                    bgwAktCopyThread.ReportProgress(0)

                    frmAktLokalWebUpdate.strCopyPgbDetailText = "Wörterbuch Produktion Links werden geschrieben"
                    frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                    Application.DoEvents()
                    bgwAktCopyThread.ReportProgress(0)

                    For Each serverRow In aktUpdateWebDetail.dsServerDaten.Tables("staWoerterbuchProduktionLinks").Rows

                        myRow = dtServer.NewRow
                        myRow.BeginEdit()
                        For Each myColumn In dtServer.Columns
                            myRow.Item(myColumn.ColumnName) = serverRow.Item(myColumn.ColumnName)
                        Next

                        myRow.EndEdit()
                        dtServer.Rows.Add(myRow)

                        intRow += 1

                        frmAktLokalWebUpdate.intCopyPgbDetailValue = intRow
                        Application.DoEvents()
                        bgwAktCopyThread.ReportProgress(0)
                    Next

                    strSQL = "SELECT IDWoerterbuchProduktionLinks, IDWoerterbuchProduktion, IDBegriffLinks, IDBegriff, IDBegriffZU, BStart, BEnde, LinkText, Word, Veraltet, nAktiv"
                    strSQL &= " FROM staWoerterbuchProduktionLinks"

                    myda = New OleDbDataAdapter(strSQL, myConnData)
                    mycb = New OleDbCommandBuilder(myda)
                    myda.InsertCommand = mycb.GetInsertCommand
                    myda.UpdateCommand = mycb.GetUpdateCommand
                    ' Links are written after terms. If this step fails, the entry's terms are
                    ' already stored, while its old links were deleted above.
                    myda.Update(dtServer)

                    mycb.Dispose()
                    myda.Dispose()

                End If

                ' Logged once the service reply has been handled either way, so the entry is
                ' reported as added even when the service returned a message.
                subMeldung("Wörterbuch Produktion " & rowAktUpdate.Item("Bezeichnung") & " hinzugefügt")
            ElseIf rowAktUpdate.Item("upDelete") = True Then

                ' Delete branch: the entry row, then its term rows, then its link rows are deleted
                ' by ID in three separate statements. No transaction is opened, so if a later
                ' statement throws, the earlier deletes are not undone by this code and the
                ' exception ends the run.
                strSQL = "DELETE FROM staWoerterbuchProduktion WHERE IDWoerterbuchProduktion = ?"
                mynewCommand = New OleDbCommand(strSQL, myConnData)
                mynewCommand.Parameters.AddWithValue("@IDWoerterbuchProduktion", rowAktUpdate.Item("IDWoerterbuchProduktion").ToString())
                mynewCommand.ExecuteNonQuery()
                mynewCommand.Dispose()

                strSQL = "DELETE FROM staWoerterbuchProduktionInhalt WHERE IDWoerterbuchProduktion = ?"
                mynewCommand = New OleDbCommand(strSQL, myConnData)
                mynewCommand.Parameters.AddWithValue("@IDWoerterbuchProduktion", rowAktUpdate.Item("IDWoerterbuchProduktion").ToString())
                mynewCommand.ExecuteNonQuery()
                mynewCommand.Dispose()

                strSQL = "DELETE FROM staWoerterbuchProduktionLinks WHERE IDWoerterbuchProduktion = ?"
                mynewCommand = New OleDbCommand(strSQL, myConnData)
                mynewCommand.Parameters.AddWithValue("@IDWoerterbuchProduktion", rowAktUpdate.Item("IDWoerterbuchProduktion").ToString())
                mynewCommand.ExecuteNonQuery()
                mynewCommand.Dispose()

                ' intRow was reset to 0 at the start of this iteration, so this always sets the
                ' detail value to 1.
                intRow += 1
                frmAktLokalWebUpdate.intCopyPgbDetailValue = intRow

                subMeldung("Wörterbuch Produktion " & rowAktUpdate.Item("Bezeichnung") & " gelöscht")

            Else

                Try

                    ' Update branch, also taken for rows that have neither upNeu nor upDelete set,
                    ' whatever their upAenderung value. The entry's current row is read by ID so
                    ' that its original values are known to the generated UPDATE.
                    strSQL = "SELECT IDWoerterbuchProduktion, Bezeichnung, Stichdatum, Aenderungsdatum, CountBegriffe, CountLink, nAktiv"
                    strSQL &= " FROM staWoerterbuchProduktion"
                    strSQL &= " WHERE IDWoerterbuchProduktion = ?"

                    mynewCommand = New OleDbCommand(strSQL, myConnData)
                    mynewCommand.Parameters.AddWithValue("@IDWoerterbuchProduktion", rowAktUpdate.Item("IDWoerterbuchProduktion").ToString())

                    dtServer.Dispose()
                    dtServer = New DataTable

                    myda = New OleDbDataAdapter(mynewCommand)
                    myda.Fill(dtServer)

                Catch ex As Exception

                    MsgBox(ex.Message)
                Finally
                    myda.Dispose()
                    mynewCommand.Dispose()
                End Try

                ' If the ID is missing from the database, this branch writes nothing, downloads
                ' nothing and logs nothing for the entry; it does not insert the row.
                If dtServer.Rows.Count > 0 Then

                    ' Overwriting every column from the local row turns the fetched row Modified,
                    ' which is what the Update below writes back.
                    myRow = dtServer.Rows(0)

                    myRow.BeginEdit()
                    For Each myColumn In dtServer.Columns

                        myRow.Item(myColumn.ColumnName) = rowAktUpdate.Item(myColumn.ColumnName)

                    Next

                    myRow.EndEdit()

                    strSQL = "SELECT IDWoerterbuchProduktion, Bezeichnung, Stichdatum, Aenderungsdatum, CountBegriffe, CountLink, nAktiv"
                    strSQL &= " FROM staWoerterbuchProduktion"

                    myda = New OleDbDataAdapter(strSQL, myConnData)
                    mycb = New OleDbCommandBuilder(myda)

                    myda.InsertCommand = mycb.GetInsertCommand
                    myda.UpdateCommand = mycb.GetUpdateCommand

                    ' By default the builder's UPDATE matches on the original values read above.
                    ' If the row changed between the Fill and this call, no row is affected and
                    ' Update throws a DBConcurrencyException.
                    myda.Update(dtServer)
                    dtServer.AcceptChanges()

                    mycb.Dispose()
                    myda.Dispose()

                    ' Terms and links are refreshed only when upDownload is True; otherwise only
                    ' the entry row itself is updated.
                    If rowAktUpdate.Item("upDownload") = True Then


                        '###################### download

                        'Server online Daten holen
                        aktUpdateWebDetail = aktRENBEDORService.UpdateWBDaten(rowAktUpdate.Item("IDWoerterbuchProduktion"), Now, Now, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, False)

                        ' Unlike the add branch, a non-empty strMeldung here is not logged: the
                        ' existing term and link rows stay untouched and the entry is still
                        ' reported as changed.
                        If aktUpdateWebDetail.strMeldung = "" Then

                            ' Same replace sequence as in the add branch: delete the entry's
                            ' children, read the empty schemas, copy the server rows, then insert
                            ' terms first and links second.
                            strSQL = "DELETE FROM staWoerterbuchProduktionInhalt WHERE IDWoerterbuchProduktion = ?"
                            mynewCommand = New OleDbCommand(strSQL, myConnData)
                            mynewCommand.Parameters.AddWithValue("@IDWoerterbuchProduktion", rowAktUpdate.Item("IDWoerterbuchProduktion").ToString())
                            mynewCommand.ExecuteNonQuery()
                            mynewCommand.Dispose()

                            strSQL = "DELETE FROM staWoerterbuchProduktionLinks WHERE IDWoerterbuchProduktion = ?"
                            mynewCommand = New OleDbCommand(strSQL, myConnData)
                            mynewCommand.Parameters.AddWithValue("@IDWoerterbuchProduktion", rowAktUpdate.Item("IDWoerterbuchProduktion").ToString())
                            mynewCommand.ExecuteNonQuery()
                            mynewCommand.Dispose()


                            Try
                                strSQL = "SELECT IDWoerterbuchProduktionInhalt, IDWoerterbuchProduktion, IDBegriff, Begriff, BegriffRTF, Kurz, KurzRTF, IDProduktVersion, IDWeiterePublikationen, IDOrganisation, Abkuerzung, Definition, DefinitionRTF, Expertenanmerkung, Quellen, Anmerkungen, Langdefinitionen, BildLink, BildDatei, BildExt, BildBezeichnung, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Veraltet, nAktiv, BegriffBook, BegriffMitKurz, strInhaltNummer, PubArt, Sortierung, Seite"
                                strSQL &= " FROM staWoerterbuchProduktionInhalt"
                                strSQL &= " WHERE IDWoerterbuchProduktion =''"

                                mynewCommand = New OleDbCommand(strSQL, myConnData)

                                dtServer.Dispose()
                                dtServer = New DataTable

                                myda = New OleDbDataAdapter(mynewCommand)
                                myda.Fill(dtServer)

                            Catch ex As Exception

                                MsgBox(ex.Message)
                            Finally

                                myda.Dispose()
                                mynewCommand.Dispose()
                            End Try

                            intRow = 0
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                            ' The detail bar is rescaled to the number of term rows in the reply.
                            frmAktLokalWebUpdate.intCopyPgbDetailMaximum = aktUpdateWebDetail.dsServerDaten.Tables("staWoerterbuchProduktionInhalt").Rows.Count
                            frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                            Application.DoEvents()
                            bgwAktCopyThread.ReportProgress(0)

                            frmAktLokalWebUpdate.strCopyPgbDetailText = "Wörterbuch Produktion Begriffe werden geschrieben"
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                            Application.DoEvents()
                            bgwAktCopyThread.ReportProgress(0)

                            For Each serverRow In aktUpdateWebDetail.dsServerDaten.Tables("staWoerterbuchProduktionInhalt").Rows

                                myRow = dtServer.NewRow
                                myRow.BeginEdit()
                                For Each myColumn In dtServer.Columns
                                    myRow.Item(myColumn.ColumnName) = serverRow.Item(myColumn.ColumnName)
                                Next

                                myRow.EndEdit()
                                dtServer.Rows.Add(myRow)

                                intRow += 1

                                frmAktLokalWebUpdate.intCopyPgbDetailValue = intRow
                                Application.DoEvents()
                                bgwAktCopyThread.ReportProgress(0)
                            Next

                            strSQL = "SELECT IDWoerterbuchProduktionInhalt, IDWoerterbuchProduktion, IDBegriff, Begriff, BegriffRTF, Kurz, KurzRTF, IDProduktVersion, IDWeiterePublikationen, IDOrganisation, Abkuerzung, Definition, DefinitionRTF, Expertenanmerkung, Quellen, Anmerkungen, Langdefinitionen, BildLink, BildDatei, BildExt, BildBezeichnung, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Veraltet, nAktiv, BegriffBook, BegriffMitKurz, strInhaltNummer, PubArt, Sortierung, Seite"
                            strSQL &= " FROM staWoerterbuchProduktionInhalt"

                            myda = New OleDbDataAdapter(strSQL, myConnData)
                            mycb = New OleDbCommandBuilder(myda)
                            myda.InsertCommand = mycb.GetInsertCommand
                            myda.UpdateCommand = mycb.GetUpdateCommand
                            ' The deletes above have already run, so a failure here leaves the
                            ' entry with its terms only partly reinserted, or not at all.
                            myda.Update(dtServer)

                            mycb.Dispose()
                            myda.Dispose()


                            Try
                                strSQL = "SELECT IDWoerterbuchProduktionLinks, IDWoerterbuchProduktion, IDBegriffLinks, IDBegriff, IDBegriffZU, BStart, BEnde, LinkText, Word, Veraltet, nAktiv"
                                strSQL &= " FROM staWoerterbuchProduktionLinks"
                                strSQL &= " WHERE IDWoerterbuchProduktion =''"

                                mynewCommand = New OleDbCommand(strSQL, myConnData)

                                dtServer.Dispose()
                                dtServer = New DataTable

                                myda = New OleDbDataAdapter(mynewCommand)
                                myda.Fill(dtServer)

                            Catch ex As Exception
                                MsgBox(ex.Message)
                            Finally
                                myda.Dispose()
                                mynewCommand.Dispose()
                            End Try

                            intRow = 0
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                            ' The detail bar is rescaled to the number of link rows in the reply.
                            frmAktLokalWebUpdate.intCopyPgbDetailMaximum = aktUpdateWebDetail.dsServerDaten.Tables("staWoerterbuchProduktionLinks").Rows.Count
                            frmAktLokalWebUpdate.strCopyPgbDetailText = ""
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                            Application.DoEvents()
                            bgwAktCopyThread.ReportProgress(0)

                            frmAktLokalWebUpdate.strCopyPgbDetailText = "Wörterbuch Produktion Links werden geschrieben"
                            frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
                            Application.DoEvents()
                            bgwAktCopyThread.ReportProgress(0)

                            For Each serverRow In aktUpdateWebDetail.dsServerDaten.Tables("staWoerterbuchProduktionLinks").Rows

                                myRow = dtServer.NewRow
                                myRow.BeginEdit()
                                For Each myColumn In dtServer.Columns
                                    myRow.Item(myColumn.ColumnName) = serverRow.Item(myColumn.ColumnName)
                                Next

                                myRow.EndEdit()
                                dtServer.Rows.Add(myRow)

                                intRow += 1

                                frmAktLokalWebUpdate.intCopyPgbDetailValue = intRow
                                Application.DoEvents()
                                bgwAktCopyThread.ReportProgress(0)
                            Next

                            strSQL = "SELECT IDWoerterbuchProduktionLinks, IDWoerterbuchProduktion, IDBegriffLinks, IDBegriff, IDBegriffZU, BStart, BEnde, LinkText, Word, Veraltet, nAktiv"
                            strSQL &= " FROM staWoerterbuchProduktionLinks"

                            myda = New OleDbDataAdapter(strSQL, myConnData)
                            mycb = New OleDbCommandBuilder(myda)
                            myda.InsertCommand = mycb.GetInsertCommand
                            myda.UpdateCommand = mycb.GetUpdateCommand
                            ' Links are inserted last; once this succeeds, the entry's children
                            ' match the server reply.
                            myda.Update(dtServer)

                            mycb.Dispose()
                            myda.Dispose()

                        End If

                    End If

                    ' Logged only when the entry row existed and was updated, whether or not a
                    ' download took place.
                    subMeldung("Wörterbuch Produktion " & rowAktUpdate.Item("Bezeichnung") & " geändert")
                End If

            End If


        Next

    End Function

End Module

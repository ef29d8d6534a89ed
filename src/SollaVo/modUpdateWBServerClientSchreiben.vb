''' <summary>
''' Copies header rows of staWoerterbuchProduktion from a DataSet into a local database over OleDb,
''' and replaces the matching content and link rows with detail rows fetched from a service.
''' WriteUpdateWBServerClient opens the connection and stores the DataSet, the service object and
''' the caller's identification values in module fields. It then calls WriteStruktur, which takes
''' all its input from those fields and the open connection, so it must only run after that setup.
''' For each header, the flags upNeu, upDelete and upDownload choose between inserting the header,
''' deleting it with its details, or updating it. Progress lines are collected through subMeldung in
''' a module-level log that is handed back to the caller.
''' </summary>
Module modUpdateWBServerClientSchreiben

    Private Structure WriteClient
        Dim strIDIndex As String
        Dim strMeldung As String
    End Structure


    ''' <summary>
    ''' Opened by WriteUpdateWBServerClient, used by every command in WriteStruktur, and closed and
    ''' disposed by WriteUpdateWBServerClient at the end of each run.
    ''' </summary>
    Private myConnData As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Holds a reference to the caller's DataSet; WriteStruktur only reads its
    ''' staWoerterbuchProduktion table and never changes it.
    ''' </summary>
    Private dsUpdate As DataSet
    ''' <summary>
    ''' Service object that supplies the detail rows for one header per call; it is replaced on
    ''' every run before WriteStruktur starts.
    ''' </summary>
    Private aktRENBEDORService As RENBEDORService

    ''' <summary>
    ''' These identification values are passed unchanged to every UpdateWBDaten call and keep the
    ''' values of the most recent run.
    ''' </summary>
    Private strName As String
    Private strOrt As String
    Private strLizenzkey As String
    Private strRegistrierkey As String
    Private strFreischaltkey As String
    Private strMachineID As String
    ''' <summary>
    ''' Log text built newest-first by subMeldung and put in front of the caller's message when a
    ''' run ends.
    ''' </summary>
    Private strAktMeldung As String


    ''' <summary>
    ''' Returns True only when WriteStruktur finishes without an exception. If the connection cannot
    ''' be opened, it returns False at once and leaves strLocalMeldung unchanged. No transaction
    ''' wraps the writes, so if an exception occurs, headers handled before the failing row stay
    ''' written and the remaining rows are skipped.
    ''' </summary>
    Public Function WriteUpdateWBServerClient(ByRef dsClientUPDaten As System.Data.DataSet, ByRef strLocalMeldung As String, ByRef aktLocalRENBEDORService As RENBEDORService, ByVal strLocalMachineID As String, ByVal strLocalName As String, ByVal strLocalOrt As String, ByVal strLocalLizenzkey As String, ByVal strLocalRegistrierkey As String, ByVal strLocalFreischaltkey As String) As Boolean
        Try
            myConnData = New System.Data.OleDb.OleDbConnection(strConnectionWBWrite)
            myConnData.Open()
        Catch ex As Exception
            ' Leaving here happens before any module field is set, so the default return value
            ' False reaches the caller.
            myConnData.Dispose()
            Exit Function
        End Try

        ' Each call starts its own log, so the entries of an earlier run are not handed on again.
        strAktMeldung = ""
        ' These assignments must come before WriteStruktur, which reads its inputs from the module
        ' fields rather than from parameters.
        dsUpdate = dsClientUPDaten
        aktRENBEDORService = aktLocalRENBEDORService
        strName = strLocalName
        strOrt = strLocalOrt
        strLizenzkey = strLocalLizenzkey
        strRegistrierkey = strLocalRegistrierkey
        strFreischaltkey = strLocalFreischaltkey
        strMachineID = strLocalMachineID
        Try
            ' The string WriteStruktur returns is ignored; success is judged only by the absence
            ' of an exception.
            WriteStruktur()
            myConnData.Close()
            WriteUpdateWBServerClient = True
        Catch ex As Exception
            ' Only this fixed text is logged; the exception's own message is discarded, so the log
            ' does not show which header or table failed.
            subMeldung("Fehler Datenschreiben")
        End Try

        ' This runs on both paths; closing an OleDbConnection that is already closed is allowed,
        ' so the earlier Close on the success path does no harm.
        myConnData.Close()
        myConnData.Dispose()
        ' Example: if the caller passes "A" and this run logged two lines, the caller gets back
        ' those two lines, newest first, followed by "A".
        strLocalMeldung = strAktMeldung & strLocalMeldung
    End Function

    ''' <summary>
    ''' Each entry is the current date and time as text, a space, the message and a line break. The
    ''' entry is prepended, so logging X and then Y puts the Y line above the X line.
    ''' </summary>
    Private Sub subMeldung(ByVal strMeldung As String)
        strAktMeldung = Now() & " " & strMeldung & vbNewLine & strAktMeldung
    End Sub

    ''' <summary>
    ''' Any exception raised by a query, a missing column or the service leaves this method
    ''' unhandled and is caught by WriteUpdateWBServerClient, which stops the run.
    ''' </summary>
    Private Function WriteStruktur() As String
        Dim strSQL As String

        Dim myCMD As System.Data.OleDb.OleDbCommand
        Dim myDataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim myOleDbCommandBuilder As System.Data.OleDb.OleDbCommandBuilder

        Dim aktColumn As DataColumn
        Dim rowAktUpdate As DataRow
        Dim dtblView As New DataTable
        Dim lngCount As Long = 0
        Dim aktARowUpdate() As DataRow
        Dim rowAktData As DataRow
        Dim rowAktNew As DataRow
        Dim UpdateWBDetailData As UpdateWebDetail
        aktARowUpdate = dsUpdate.Tables("staWoerterbuchProduktion").Select("upAenderung = True")
        lngCount = 0
        subMeldung("Wörterbuch Produktion wird überprüft")
        ' Every header row is visited in table order, not only rows marked upAenderung. upNeu is
        ' tested before upDelete, so a row carrying both flags is handled as new; a row with
        ' neither flag falls through to the update branch.
        For Each rowAktUpdate In dsUpdate.Tables("staWoerterbuchProduktion").Rows
            lngCount = 0
            If rowAktUpdate("upNeu") = True Then
                ' Kopfdaten anlegen
                Try
                    ' Loads the local header table only to get a DataTable with matching columns.
                    ' The loaded rows stay Unchanged, so the later Update sends an INSERT for the
                    ' added row alone.
                    strSQL = "SELECT IDWoerterbuchProduktion, Bezeichnung, Stichdatum, Aenderungsdatum, CountBegriffe, CountLink, nAktiv"
                    strSQL = strSQL & " FROM staWoerterbuchProduktion"
                    myCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    dtblView.Dispose()
                    dtblView = New DataTable
                    myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(myCMD)
                    myDataAdapter.Fill(dtblView)
                Catch ex As Exception
                Finally
                    myDataAdapter.Dispose()
                    myCMD.Dispose()
                End Try
                rowAktNew = dtblView.NewRow
                rowAktNew.BeginEdit()
                ' Copies each column of the local table by name from the server row. The server
                ' row must contain all of these columns, and any extra columns it has are ignored;
                ' a missing column throws and ends the whole run.
                For Each aktColumn In dtblView.Columns
                    rowAktNew(aktColumn.ColumnName) = rowAktUpdate(aktColumn.ColumnName)
                Next
                rowAktNew.EndEdit()
                dtblView.Rows.Add(rowAktNew)
                strSQL = "SELECT IDWoerterbuchProduktion, Bezeichnung, Stichdatum, Aenderungsdatum, CountBegriffe, CountLink, nAktiv"
                strSQL = strSQL & " FROM staWoerterbuchProduktion"
                myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)
                ' The command builder derives the INSERT and UPDATE statements from this SELECT's
                ' table and column list, and it needs the table's key to build the UPDATE.
                myOleDbCommandBuilder = New System.Data.OleDb.OleDbCommandBuilder(myDataAdapter)
                myDataAdapter.InsertCommand = myOleDbCommandBuilder.GetInsertCommand
                myDataAdapter.UpdateCommand = myOleDbCommandBuilder.GetUpdateCommand
                ' Only the row added above is in the Added state, so this call sends a single
                ' INSERT.
                myDataAdapter.Update(dtblView)
                dtblView.AcceptChanges()
                myOleDbCommandBuilder.Dispose()
                myDataAdapter.Dispose()

                'Detaildaten holen
                UpdateWBDetailData = aktRENBEDORService.UpdateWBDaten(rowAktUpdate.Item("IDWoerterbuchProduktion"), Now, Now, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, False)
                ' The service returns the details in dsServerDaten. An empty strMeldung counts as
                ' success; otherwise the local details are left as they are and the service's
                ' message is not added to the log.
                If UpdateWBDetailData.strMeldung = "" Then
                    'lokale Detaildaten löschen
                    strSQL = "DELETE FROM staWoerterbuchProduktionInhalt WHERE IDWoerterbuchProduktion = ?"
                    myCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    ' The ID is passed as text in a positional parameter; OleDb binds each ?
                    ' marker by its order, not by the name given here.
                    myCMD.Parameters.AddWithValue("?", Convert.ToString(rowAktUpdate("IDWoerterbuchProduktion")))
                    myCMD.ExecuteNonQuery()
                    myCMD.Dispose()
                    strSQL = "DELETE FROM staWoerterbuchProduktionLinks WHERE IDWoerterbuchProduktion = ?"
                    myCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    myCMD.Parameters.AddWithValue("?", Convert.ToString(rowAktUpdate("IDWoerterbuchProduktion")))
                    myCMD.ExecuteNonQuery()
                    myCMD.Dispose()

                    'Detaildaten anlegen
                    Try
                        ' Loads only the column layout of the content table. Any rows the filter
                        ' might match are Unchanged and are not written back, so Update inserts
                        ' only the server rows added below.
                        strSQL = "SELECT IDWoerterbuchProduktionInhalt, IDWoerterbuchProduktion, IDBegriff, Begriff, BegriffRTF, Kurz, KurzRTF, IDProduktVersion, IDWeiterePublikationen, IDOrganisation, Abkuerzung, Definition, DefinitionRTF, Expertenanmerkung, Quellen, Anmerkungen, Langdefinitionen, BildLink, BildDatei, BildExt, BildBezeichnung, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Veraltet, nAktiv, BegriffBook, BegriffMitKurz, strInhaltNummer, PubArt, Sortierung, Seite"
                        strSQL = strSQL & " FROM staWoerterbuchProduktionInhalt"
                        strSQL = strSQL & " WHERE IDWoerterbuchProduktion =''"
                        myCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                        dtblView.Dispose()
                        dtblView = New DataTable
                        myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(myCMD)
                        myDataAdapter.Fill(dtblView)
                    Catch ex As Exception
                    Finally
                        myDataAdapter.Dispose()
                        myCMD.Dispose()
                    End Try
                    lngCount = 0
                    ' Each server content row becomes one Added row. An empty server table leaves
                    ' nothing to insert, so this header ends up with no local content rows.
                    For Each rowAktData In UpdateWBDetailData.dsServerDaten.Tables("staWoerterbuchProduktionInhalt").Rows
                        rowAktNew = dtblView.NewRow
                        rowAktNew.BeginEdit()
                        For Each aktColumn In dtblView.Columns
                            rowAktNew(aktColumn.ColumnName) = rowAktData(aktColumn.ColumnName)
                        Next
                        rowAktNew.EndEdit()
                        dtblView.Rows.Add(rowAktNew)
                        lngCount = lngCount + 1
                    Next
                    strSQL = "SELECT IDWoerterbuchProduktionInhalt, IDWoerterbuchProduktion, IDBegriff, Begriff, BegriffRTF, Kurz, KurzRTF, IDProduktVersion, IDWeiterePublikationen, IDOrganisation, Abkuerzung, Definition, DefinitionRTF, Expertenanmerkung, Quellen, Anmerkungen, Langdefinitionen, BildLink, BildDatei, BildExt, BildBezeichnung, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Veraltet, nAktiv, BegriffBook, BegriffMitKurz, strInhaltNummer, PubArt, Sortierung, Seite"
                    strSQL = strSQL & " FROM staWoerterbuchProduktionInhalt"
                    myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)
                    myOleDbCommandBuilder = New System.Data.OleDb.OleDbCommandBuilder(myDataAdapter)
                    myDataAdapter.InsertCommand = myOleDbCommandBuilder.GetInsertCommand
                    myDataAdapter.UpdateCommand = myOleDbCommandBuilder.GetUpdateCommand
                    ' Sends one INSERT for each content row added in the loop above.
                    myDataAdapter.Update(dtblView)
                    myOleDbCommandBuilder.Dispose()
                    myDataAdapter.Dispose()

                    'Detaildaten anlegen
                    Try
                        ' The link table follows the same steps: the column layout is loaded
                        ' first, then this header's server link rows are added and inserted.
                        strSQL = "SELECT IDWoerterbuchProduktionLinks, IDWoerterbuchProduktion, IDBegriffLinks, IDBegriff, IDBegriffZU, BStart, BEnde, LinkText, Word, Veraltet, nAktiv"
                        strSQL = strSQL & " FROM staWoerterbuchProduktionLinks"
                        strSQL = strSQL & " WHERE IDWoerterbuchProduktion =''"
                        myCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                        dtblView.Dispose()
                        dtblView = New DataTable
                        myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(myCMD)
                        myDataAdapter.Fill(dtblView)
                    Catch ex As Exception
                    Finally
                        myDataAdapter.Dispose()
                        myCMD.Dispose()
                    End Try
                    lngCount = 0
                    ' The server DataSet must contain a staWoerterbuchProduktionLinks table; if it
                    ' does not, the loop throws and ends the run.
                    For Each rowAktData In UpdateWBDetailData.dsServerDaten.Tables("staWoerterbuchProduktionLinks").Rows
                        rowAktNew = dtblView.NewRow
                        rowAktNew.BeginEdit()
                        For Each aktColumn In dtblView.Columns
                            rowAktNew(aktColumn.ColumnName) = rowAktData(aktColumn.ColumnName)
                        Next
                        rowAktNew.EndEdit()
                        dtblView.Rows.Add(rowAktNew)
                        lngCount = lngCount + 1
                    Next
                    strSQL = "SELECT IDWoerterbuchProduktionLinks, IDWoerterbuchProduktion, IDBegriffLinks, IDBegriff, IDBegriffZU, BStart, BEnde, LinkText, Word, Veraltet, nAktiv"
                    strSQL = strSQL & " FROM staWoerterbuchProduktionLinks"
                    myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)
                    myOleDbCommandBuilder = New System.Data.OleDb.OleDbCommandBuilder(myDataAdapter)
                    myDataAdapter.InsertCommand = myOleDbCommandBuilder.GetInsertCommand
                    myDataAdapter.UpdateCommand = myOleDbCommandBuilder.GetUpdateCommand
                    myDataAdapter.Update(dtblView)
                    myOleDbCommandBuilder.Dispose()
                    myDataAdapter.Dispose()
                End If


                ' This is logged whether or not the service returned details, so an "added" entry
                ' does not confirm that content and links were written.
                subMeldung("Wörterbuch Produktion " & rowAktUpdate("Bezeichnung") & " hinzugefügt")
            ElseIf rowAktUpdate("upDelete") = True Then
                ' The header, its content and its links are deleted by three separate commands
                ' with no transaction. If a later delete fails, the earlier deletes stay done.
                strSQL = "DELETE FROM staWoerterbuchProduktion WHERE IDWoerterbuchProduktion = ?"
                myCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                myCMD.Parameters.AddWithValue("?", Convert.ToString(rowAktUpdate("IDWoerterbuchProduktion")))
                myCMD.ExecuteNonQuery()
                myCMD.Dispose()
                strSQL = "DELETE FROM staWoerterbuchProduktionInhalt WHERE IDWoerterbuchProduktion = ?"
                myCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                myCMD.Parameters.AddWithValue("?", Convert.ToString(rowAktUpdate("IDWoerterbuchProduktion")))
                myCMD.ExecuteNonQuery()
                myCMD.Dispose()
                strSQL = "DELETE FROM staWoerterbuchProduktionLinks WHERE IDWoerterbuchProduktion = ?"
                myCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                myCMD.Parameters.AddWithValue("?", Convert.ToString(rowAktUpdate("IDWoerterbuchProduktion")))
                myCMD.ExecuteNonQuery()
                myCMD.Dispose()
                lngCount = lngCount + 1
                subMeldung("Wörterbuch Produktion " & rowAktUpdate("Bezeichnung") & " gelöscht")
            Else
                ' A header that is neither new nor deleted counts as changed, and it is written
                ' only if it already exists locally.
                Try
                    ' testen ob Anmeldungs-ID vorhanden ist
                    strSQL = "SELECT IDWoerterbuchProduktion, Bezeichnung, Stichdatum, Aenderungsdatum, CountBegriffe, CountLink, nAktiv"
                    strSQL = strSQL & " FROM staWoerterbuchProduktion"
                    ' The parameterised filter restricts the load to the header with this ID, so
                    ' at most that header's stored row is edited below.
                    strSQL = strSQL & " WHERE IDWoerterbuchProduktion = ?"
                    myCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                    myCMD.Parameters.AddWithValue("?", Convert.ToString(rowAktUpdate("IDWoerterbuchProduktion")))
                    dtblView.Dispose()
                    dtblView = New DataTable
                    myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(myCMD)
                    myDataAdapter.Fill(dtblView)
                Catch ex As Exception
                Finally
                    myDataAdapter.Dispose()
                    myCMD.Dispose()
                End Try

                ' If no local header has this ID, nothing is written and nothing is logged for
                ' this row, even when upDownload is set.
                If dtblView.Rows.Count > 0 Then
                    ' Editing the loaded row puts it in the Modified state, so the Update below
                    ' sends an UPDATE instead of an INSERT.
                    rowAktNew = dtblView.Rows(0)
                    rowAktNew.BeginEdit()
                    For Each aktColumn In dtblView.Columns
                        rowAktNew(aktColumn.ColumnName) = rowAktUpdate(aktColumn.ColumnName)
                    Next
                    rowAktNew.EndEdit()
                    strSQL = "SELECT IDWoerterbuchProduktion, Bezeichnung, Stichdatum, Aenderungsdatum, CountBegriffe, CountLink, nAktiv"
                    strSQL = strSQL & " FROM staWoerterbuchProduktion"
                    ' The generated UPDATE finds the row through the original values loaded above.
                    ' If the stored row changed since that load, Update throws a
                    ' DBConcurrencyException, which ends the run.
                    myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)
                    myOleDbCommandBuilder = New System.Data.OleDb.OleDbCommandBuilder(myDataAdapter)
                    myDataAdapter.InsertCommand = myOleDbCommandBuilder.GetInsertCommand
                    myDataAdapter.UpdateCommand = myOleDbCommandBuilder.GetUpdateCommand
                    myDataAdapter.Update(dtblView)
                    dtblView.AcceptChanges()
                    myOleDbCommandBuilder.Dispose()
                    myDataAdapter.Dispose()
                    ' Details are refreshed only when upDownload is set; otherwise local content
                    ' and links stay as they were and only the header changes.
                    If rowAktUpdate("upDownload") = True Then
                        'Detaildaten holen
                        UpdateWBDetailData = aktRENBEDORService.UpdateWBDaten(rowAktUpdate.Item("IDWoerterbuchProduktion"), Now, Now, strName, strOrt, strMachineID, strLizenzkey, strRegistrierkey, strFreischaltkey, False)
                        If UpdateWBDetailData.strMeldung = "" Then
                            'lokale Detaildaten löschen
                            strSQL = "DELETE FROM staWoerterbuchProduktionInhalt WHERE IDWoerterbuchProduktion = ?"
                            myCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                            myCMD.Parameters.AddWithValue("?", Convert.ToString(rowAktUpdate("IDWoerterbuchProduktion")))
                            myCMD.ExecuteNonQuery()
                            myCMD.Dispose()
                            strSQL = "DELETE FROM staWoerterbuchProduktionLinks WHERE IDWoerterbuchProduktion = ?"
                            myCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                            myCMD.Parameters.AddWithValue("?", Convert.ToString(rowAktUpdate("IDWoerterbuchProduktion")))
                            myCMD.ExecuteNonQuery()
                            myCMD.Dispose()


                            'Detaildaten anlegen
                            Try
                                ' As in the new-header branch, this load only provides the column
                                ' layout; loaded rows stay Unchanged and are not sent by Update.
                                strSQL = "SELECT IDWoerterbuchProduktionInhalt, IDWoerterbuchProduktion, IDBegriff, Begriff, BegriffRTF, Kurz, KurzRTF, IDProduktVersion, IDWeiterePublikationen, IDOrganisation, Abkuerzung, Definition, DefinitionRTF, Expertenanmerkung, Quellen, Anmerkungen, Langdefinitionen, BildLink, BildDatei, BildExt, BildBezeichnung, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Veraltet, nAktiv, BegriffBook, BegriffMitKurz, strInhaltNummer, PubArt, Sortierung, Seite"
                                strSQL = strSQL & " FROM staWoerterbuchProduktionInhalt"
                                strSQL = strSQL & " WHERE IDWoerterbuchProduktion =''"
                                myCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                                dtblView.Dispose()
                                dtblView = New DataTable
                                myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(myCMD)
                                myDataAdapter.Fill(dtblView)
                            Catch ex As Exception
                            Finally
                                myDataAdapter.Dispose()
                                myCMD.Dispose()
                            End Try
                            lngCount = 0
                            ' One Added row is created for each server content row, copied by the
                            ' local column names, so every local column must exist in the server
                            ' table.
                            For Each rowAktData In UpdateWBDetailData.dsServerDaten.Tables("staWoerterbuchProduktionInhalt").Rows
                                rowAktNew = dtblView.NewRow
                                rowAktNew.BeginEdit()
                                For Each aktColumn In dtblView.Columns
                                    rowAktNew(aktColumn.ColumnName) = rowAktData(aktColumn.ColumnName)
                                Next
                                rowAktNew.EndEdit()
                                dtblView.Rows.Add(rowAktNew)
                                lngCount = lngCount + 1
                            Next
                            strSQL = "SELECT IDWoerterbuchProduktionInhalt, IDWoerterbuchProduktion, IDBegriff, Begriff, BegriffRTF, Kurz, KurzRTF, IDProduktVersion, IDWeiterePublikationen, IDOrganisation, Abkuerzung, Definition, DefinitionRTF, Expertenanmerkung, Quellen, Anmerkungen, Langdefinitionen, BildLink, BildDatei, BildExt, BildBezeichnung, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum, Veraltet, nAktiv, BegriffBook, BegriffMitKurz, strInhaltNummer, PubArt, Sortierung, Seite"
                            strSQL = strSQL & " FROM staWoerterbuchProduktionInhalt"
                            myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)
                            myOleDbCommandBuilder = New System.Data.OleDb.OleDbCommandBuilder(myDataAdapter)
                            myDataAdapter.InsertCommand = myOleDbCommandBuilder.GetInsertCommand
                            myDataAdapter.UpdateCommand = myOleDbCommandBuilder.GetUpdateCommand
                            myDataAdapter.Update(dtblView)
                            myOleDbCommandBuilder.Dispose()
                            myDataAdapter.Dispose()

                            'Detaildaten anlegen
                            Try
                                ' The link table is rebuilt the same way, after the content table
                                ' has been written.
                                strSQL = "SELECT IDWoerterbuchProduktionLinks, IDWoerterbuchProduktion, IDBegriffLinks, IDBegriff, IDBegriffZU, BStart, BEnde, LinkText, Word, Veraltet, nAktiv"
                                strSQL = strSQL & " FROM staWoerterbuchProduktionLinks"
                                strSQL = strSQL & " WHERE IDWoerterbuchProduktion =''"
                                myCMD = New System.Data.OleDb.OleDbCommand(strSQL, myConnData)
                                dtblView.Dispose()
                                dtblView = New DataTable
                                myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(myCMD)
                                myDataAdapter.Fill(dtblView)
                            Catch ex As Exception
                            Finally
                                myDataAdapter.Dispose()
                                myCMD.Dispose()
                            End Try
                            lngCount = 0
                            For Each rowAktData In UpdateWBDetailData.dsServerDaten.Tables("staWoerterbuchProduktionLinks").Rows
                                rowAktNew = dtblView.NewRow
                                rowAktNew.BeginEdit()
                                For Each aktColumn In dtblView.Columns
                                    rowAktNew(aktColumn.ColumnName) = rowAktData(aktColumn.ColumnName)
                                Next
                                rowAktNew.EndEdit()
                                dtblView.Rows.Add(rowAktNew)
                                lngCount = lngCount + 1
                            Next
                            strSQL = "SELECT IDWoerterbuchProduktionLinks, IDWoerterbuchProduktion, IDBegriffLinks, IDBegriff, IDBegriffZU, BStart, BEnde, LinkText, Word, Veraltet, nAktiv"
                            strSQL = strSQL & " FROM staWoerterbuchProduktionLinks"
                            myDataAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnData)
                            myOleDbCommandBuilder = New System.Data.OleDb.OleDbCommandBuilder(myDataAdapter)
                            myDataAdapter.InsertCommand = myOleDbCommandBuilder.GetInsertCommand
                            myDataAdapter.UpdateCommand = myOleDbCommandBuilder.GetUpdateCommand
                            ' Sends one INSERT for each link row added above; nothing here checks
                            ' the content and link rows against each other.
                            myDataAdapter.Update(dtblView)
                            myOleDbCommandBuilder.Dispose()
                            myDataAdapter.Dispose()

                        End If
                    End If
                    ' This is logged once the header update succeeds, whether or not details were
                    ' downloaded or the service returned a message.
                    subMeldung("Wörterbuch Produktion " & rowAktUpdate("Bezeichnung") & " geändert")
                End If
            End If
        Next


    End Function


End Module

' Loads a fixed set of tables from an OLE DB source into a DataSet supplied by the caller, and can
' then store for each row the MD5 hash of the matching local file. GetUpdateAppClientDaten is the
' only public entry. It opens the module-level connection, points the module-level dsUpdate at the
' caller's DataSet, and runs the private loaders in a set order. Each loader adds named tables and
' fills them through that shared connection. Loaders for tables that carry a file name also add an
' empty string column md5FGDCheck, which MakeLocalMD5 fills after the connection is closed when
' bolMakeMD5Lokal is True. An error inside a loader is shown in a message box and does not stop
' the loaders that follow.
Imports System.IO

Module modUpdateAppClientAbgleich

    ''' <summary>
    ''' Shared by all loaders and opened and closed only by GetUpdateAppClientDaten, so the loaders
    ''' only work between those two points; called on their own, they would find it closed or
    ''' Nothing.
    ''' </summary>
    Private myConnData As OleDb.OleDbConnection
    ''' <summary>
    ''' Holds the caller's DataSet reference for the run rather than a copy, so every table the
    ''' loaders add and every md5FGDCheck value MakeLocalMD5 writes ends up in the caller's DataSet.
    ''' The reference stays here after the run returns.
    ''' </summary>
    Private dsUpdate As DataSet
    '********************

    Public Function GetUpdateAppClientDaten(ByRef dsClientDaten As DataSet) As Boolean

        'Ab jetzt wird direkt die Datenbank geöffnet

        Try
            ' strConnectionRead is used exactly as given. If construction or Open throws, the
            ' message is shown and Exit Function leaves the result at its Boolean default, False,
            ' with the caller's DataSet untouched.
            myConnData = New OleDb.OleDbConnection(strConnectionRead)
            myConnData.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
            Exit Function
        End Try

        ' This must be set before any loader runs, because they all write through dsUpdate. If the
        ' DataSet already holds one of the table names, that loader's Tables.Add throws, so that
        ' table is reported and left as it was while the remaining loaders still run.
        dsUpdate = dsClientDaten
        'Neue Daten

        Call WriteAppLizenzenArtikel()
        Call WriteNews()
        Call WriteLink()

        ' These three loaders create the seven tables with an md5FGDCheck column that MakeLocalMD5
        ' walks through, so they must finish before it runs.
        Call WriteStruktur()
        Call WriteAktuellStrasse()
        Call WriteAktuellSchiene()

        ' The connection is closed before hashing, because MakeLocalMD5 reads only dsUpdate and
        ' local files; the database is not held open during the file pass.
        myConnData.Close()
        myConnData.Dispose()
        ' When the flag is False, md5FGDCheck stays DBNull in every row of the seven tables.
        If bolMakeMD5Lokal = True Then Call MakeLocalMD5()
        ' True only means the connection opened and every loader was called, not that every table
        ' loaded; loader failures were already shown and are not reflected here.
        GetUpdateAppClientDaten = True
    End Function

    '********************

    Private Function WriteAppLizenzenArtikel() As String

        ' Every loader repeats the same steps: build the SELECT, add an empty table under the
        ' target name, fill it through the shared connection, and dispose the adapter and command
        ' in Finally.
        Dim srcRelDaten As OleDb.OleDbCommand
        Dim datRelDaten As OleDb.OleDbDataAdapter
        Dim strSQL As String

        strSQL = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, IDArt, ZusatzWert, nAktiv"
        strSQL = strSQL & " FROM staAppLizenzenArtikel"

        srcRelDaten = New OleDb.OleDbCommand(strSQL, myConnData)
        Try
            ' Adding the table first and then passing its name to Fill makes the adapter fill that
            ' existing table, creating its columns from the query result. If the name is already
            ' taken, Add throws before the adapter exists and nothing is filled.
            dsUpdate.Tables.Add("staAppLizenzenArtikel")
            datRelDaten = New OleDb.OleDbDataAdapter(srcRelDaten)
            datRelDaten.Fill(dsUpdate, "staAppLizenzenArtikel")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally
            ' datRelDaten is still Nothing when Tables.Add or the adapter constructor threw, hence
            ' the check. The command is always built before the Try, so it can be disposed without
            ' one.
            If datRelDaten IsNot Nothing Then datRelDaten.Dispose()
            srcRelDaten.Dispose()
        End Try

    End Function

    '********************

    Private Function WriteNews() As String

        'Öffentliche News

        Dim srcRelDaten As OleDb.OleDbCommand
        Dim datRelDaten As OleDb.OleDbDataAdapter
        Dim strSQL As String

        ' This query has no file-name column, so no md5FGDCheck column is added and MakeLocalMD5
        ' never touches this table.
        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staLizenzenNews"

        srcRelDaten = New OleDb.OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("staLizenzenNews")
            datRelDaten = New OleDb.OleDbDataAdapter(srcRelDaten)
            datRelDaten.Fill(dsUpdate, "staLizenzenNews")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "KV Reader")
        Finally
            If datRelDaten IsNot Nothing Then datRelDaten.Dispose()
            srcRelDaten.Dispose()
        End Try

    End Function

    '********************

    Private Function WriteLink() As String

        Dim srcRelDaten As OleDb.OleDbCommand
        Dim datRelDaten As OleDb.OleDbDataAdapter
        Dim strSQL As String


        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
        strSQL = strSQL & " FROM vgAppArtikelLink"

        srcRelDaten = New OleDb.OleDbCommand(strSQL, myConnData)
        Try
            ' The DataSet table is named vgArtikelLink while the query reads vgAppArtikelLink, so
            ' code that reads the result must look it up by the DataSet name.
            dsUpdate.Tables.Add("vgArtikelLink")
            datRelDaten = New OleDb.OleDbDataAdapter(srcRelDaten)
            datRelDaten.Fill(dsUpdate, "vgArtikelLink")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "KV Reader")
        Finally
            If datRelDaten IsNot Nothing Then datRelDaten.Dispose()
            srcRelDaten.Dispose()
        End Try


    End Function

    '********************


    Private Function WriteStruktur() As String

        ' Loads six tables in a row, each in its own Try, so a failure in one block shows a
        ' message and the next block still runs. Five of them get an md5FGDCheck column;
        ' staAppArtikelArtikelgruppen holds only three ID columns and gets none.
        Dim srcRelDaten As OleDb.OleDbCommand
        Dim datRelDaten As OleDb.OleDbDataAdapter
        Dim strSQL As String

        strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Erstelldatum, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichzahl, Vergriffen, Ersetzt, ErsetztDurch, vorhanden, gechecked, IDWoerterbuchProduktion, nAktiv"
        strSQL = strSQL & " FROM staAppArtikel"

        srcRelDaten = New OleDb.OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("staAppArtikel")
            datRelDaten = New OleDb.OleDbDataAdapter(srcRelDaten)
            datRelDaten.Fill(dsUpdate, "staAppArtikel")
            ' This column is added after Fill, so it is not part of the query and starts as DBNull
            ' in each row, next to the md5FGD value read from the database. If Add or Fill throws,
            ' this line is skipped and the table lacks the column.
            dsUpdate.Tables("staAppArtikel").Columns.Add("md5FGDCheck", System.Type.GetType("System.String"))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally
            If datRelDaten IsNot Nothing Then datRelDaten.Dispose()
            srcRelDaten.Dispose()
        End Try

        strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
        strSQL = strSQL & " FROM staAppArtikelArtikelgruppen"

        srcRelDaten = New OleDb.OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("staAppArtikelArtikelgruppen")
            datRelDaten = New OleDb.OleDbDataAdapter(srcRelDaten)
            datRelDaten.Fill(dsUpdate, "staAppArtikelArtikelgruppen")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If datRelDaten IsNot Nothing Then datRelDaten.Dispose()
            srcRelDaten.Dispose()
        End Try

        ' For this table the file name is in KomplettDatei, not ArtikelDatei, and MakeLocalMD5
        ' reads that column for staAppProdukt.
        strSQL = "SELECT IDAppProdukt, IDArtikelgruppe, IDProduktgruppenStruktur, Bezeichnung, BezeichnungGB, Ausgabedatum, Aenderungsdatum, AenderungsdatumIntern, Ausserkraftdatum, KomplettLink, KomplettDatei, KomplettExt, md5FGD, StartSeite, NullSeite, PDFSeiten, DateiDatum, vorhanden, gechecked, nAktiv"
        strSQL = strSQL & " FROM staAppProdukt"

        srcRelDaten = New OleDb.OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("staAppProdukt")
            datRelDaten = New OleDb.OleDbDataAdapter(srcRelDaten)
            datRelDaten.Fill(dsUpdate, "staAppProdukt")
            dsUpdate.Tables("staAppProdukt").Columns.Add("md5FGDCheck", System.Type.GetType("System.String"))
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If datRelDaten IsNot Nothing Then datRelDaten.Dispose()
            srcRelDaten.Dispose()
        End Try

        strSQL = "SELECT IDAppProduktArtikel, IDAppProdukt, IDArtikel, Sortierung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, nAktiv"
        strSQL = strSQL & " FROM staAppProduktArtikel"

        srcRelDaten = New OleDb.OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("staAppProduktArtikel")
            datRelDaten = New OleDb.OleDbDataAdapter(srcRelDaten)
            datRelDaten.Fill(dsUpdate, "staAppProduktArtikel")
            dsUpdate.Tables("staAppProduktArtikel").Columns.Add("md5FGDCheck", System.Type.GetType("System.String"))
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If datRelDaten IsNot Nothing Then datRelDaten.Dispose()
            srcRelDaten.Dispose()
        End Try

        ' Product versions keep their file name in DateiDatei, which MakeLocalMD5 uses for
        ' staAppProduktVersionen.
        strSQL = "SELECT IDAppProduktVersion, IDArtikelgruppe, IDProduktgruppenStruktur, Titel, GBTitel, Versionsnummer, NummerAlt, Ausgabedatum, Aenderungsdatum, AenderungsdatumIntern, ErsetztAm, IDErsetztDurch, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichzahl, DateiLink, DateiDatei, DateiExt, md5FGD, StartSeite, NullSeite, PDFSeiten, DateiDatum, vorhanden, gechecked, nAktiv"
        strSQL = strSQL & " FROM staAppProduktVersionen"

        srcRelDaten = New OleDb.OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("staAppProduktVersionen")
            datRelDaten = New OleDb.OleDbDataAdapter(srcRelDaten)
            datRelDaten.Fill(dsUpdate, "staAppProduktVersionen")
            dsUpdate.Tables("staAppProduktVersionen").Columns.Add("md5FGDCheck", System.Type.GetType("System.String"))
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If datRelDaten IsNot Nothing Then datRelDaten.Dispose()
            srcRelDaten.Dispose()
        End Try

        strSQL = "SELECT IDAppProduktVersionArtikel, IDAppProduktVersion, IDArtikel, Sortierung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, nAktiv"
        strSQL = strSQL & " FROM staAppProduktVersionenArtikel"

        srcRelDaten = New OleDb.OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("staAppProduktVersionenArtikel")
            datRelDaten = New OleDb.OleDbDataAdapter(srcRelDaten)
            datRelDaten.Fill(dsUpdate, "staAppProduktVersionenArtikel")
            dsUpdate.Tables("staAppProduktVersionenArtikel").Columns.Add("md5FGDCheck", System.Type.GetType("System.String"))
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If datRelDaten IsNot Nothing Then datRelDaten.Dispose()
            srcRelDaten.Dispose()
        End Try


    End Function

    '********************


    Private Function WriteAktuellStrasse() As String


        Dim cmbRelDaten As OleDb.OleDbCommandBuilder
        Dim srcRelDaten As OleDb.OleDbCommand
        Dim datRelDaten As OleDb.OleDbDataAdapter
        Dim strSQL As String

        ' This uses the same column list as the Schiene loader and differs only in the source and
        ' target name; both tables are hashed through ArtikelDatei.
        strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, vorhanden, gechecked, nAktiv"
        strSQL = strSQL & " FROM pubRENBEDORAktuellStrasse"

        srcRelDaten = New OleDb.OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("pubRENBEDORAktuellStrasse")
            datRelDaten = New OleDb.OleDbDataAdapter(srcRelDaten)
            datRelDaten.Fill(dsUpdate, "pubRENBEDORAktuellStrasse")
            dsUpdate.Tables("pubRENBEDORAktuellStrasse").Columns.Add("md5FGDCheck", System.Type.GetType("System.String"))
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If datRelDaten IsNot Nothing Then datRelDaten.Dispose()
            srcRelDaten.Dispose()
        End Try

    End Function

    '********************


    Private Function WriteAktuellSchiene() As String


        Dim cmbRelDaten As OleDb.OleDbCommandBuilder
        Dim srcRelDaten As OleDb.OleDbCommand
        Dim datRelDaten As OleDb.OleDbDataAdapter
        Dim colNeu As DataColumn
        Dim drNeu1, drNeu2, drNeu3, drNeu4, drNeu5 As DataRow
        Dim dtZiel As DataTable
        Dim dtQuelle As New DataTable
        dtZiel = New DataTable
        Dim dtTemp As New DataTable
        Dim strSQL As String

        strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, vorhanden, gechecked, nAktiv"
        strSQL = strSQL & " FROM pubRENBEDORAktuellSchiene"

        srcRelDaten = New OleDb.OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("pubRENBEDORAktuellSchiene")
            datRelDaten = New OleDb.OleDbDataAdapter(srcRelDaten)
            datRelDaten.Fill(dsUpdate, "pubRENBEDORAktuellSchiene")
            ' The column is added only when Fill succeeds. MakeLocalMD5 handles this table last.
            dsUpdate.Tables("pubRENBEDORAktuellSchiene").Columns.Add("md5FGDCheck", System.Type.GetType("System.String"))
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If datRelDaten IsNot Nothing Then datRelDaten.Dispose()
            srcRelDaten.Dispose()
        End Try

    End Function

    '********************

    Private Sub MakeLocalMD5()

        ' Runs the same pass over seven tables in a fixed order. For each row it reads the
        ' file-name column, hashes the file under strSYSDBPfad if it exists, and stores the hash
        ' or an empty string in md5FGDCheck, while the progress window counts the rows.
        Dim mydr As DataRow
        Dim lngFortschritt As Long = 0
        Dim lngMax As Long = 0
        Dim pbForm As New frmMD5Fortschritt

        Dim LocalMD5 As String
        Dim DateiName As String

        ' Each of the seven tables must be in dsUpdate with an md5FGDCheck column. A missing name
        ' makes Tables(name) return Nothing, and a missing column makes the assignment throw;
        ' either error jumps to the Catch and skips every later table.
        Try

            ' The window is set TopMost so it stays in front while the loops run on the UI thread.
            pbForm.TopMost = True
            pbForm.Show()

            'Artikel - staAppArtikel
            lngMax = dsUpdate.Tables("staAppArtikel").Rows.Count
            ' The count restarts for each table. With 3 rows the text goes "0 von 3", then "1 von
            ' 3", "2 von 3" and "3 von 3", and Value ends equal to Maximum. For an empty table
            ' Maximum becomes 0, the loop is skipped, and only AcceptChanges runs.
            pbForm.pgbDetail.Text = "0 von " & lngMax & " Dateien überprüft"
            lngFortschritt = 0
            pbForm.pgbDetail.Value = 0
            pbForm.pgbDetail.Maximum = lngMax
            pbForm.pgbDetail.Refresh()
            pbForm.lblNachrichten.Text = "Einzel-Artikel - Lokale Dateien werden überprüft"
            pbForm.lblNachrichten.Refresh()

            For Each mydr In dsUpdate.Tables("staAppArtikel").Rows
                lngFortschritt = lngFortschritt + 1
                LocalMD5 = ""
                DateiName = ""
                ' A DBNull and an empty file name both lead to the empty-string branch below, so
                ' every row the loop reaches ends with a string in md5FGDCheck, never DBNull.
                If IsDBNull(mydr("ArtikelDatei")) = False Then
                    DateiName = mydr("ArtikelDatei")
                End If
                ' BeginEdit keeps the assignment as a proposed value until EndEdit, so the row
                ' commits one change per file.
                mydr.BeginEdit()
                If DateiName <> "" Then
                    ' The path is the base folder, a backslash and the stored name. Example:
                    ' strSYSDBPfad C:\Daten and ArtikelDatei a.pdf give C:\Daten\a.pdf. A missing
                    ' file stores the same empty string as a missing name, so the column does not
                    ' tell the two cases apart.
                    If File.Exists(strSYSDBPfad & "\" & DateiName) = True Then
                        ' If MD5FileHash throws, for example on a file that cannot be read, the
                        ' exception leaves the loop and the remaining rows and tables are not
                        ' processed.
                        LocalMD5 = modMD5.MD5FileHash(strSYSDBPfad & "\" & DateiName)
                        mydr.Item("md5FGDCheck") = LocalMD5
                    Else
                        mydr.Item("md5FGDCheck") = ""
                    End If
                Else
                    mydr.Item("md5FGDCheck") = ""
                End If
                mydr.EndEdit()
                pbForm.pgbDetail.Text = lngFortschritt & " von " & lngMax & " Dateien überprüft"
                ' Value stays within Maximum because lngFortschritt counts exactly the rows of the
                ' current table.
                pbForm.pgbDetail.Value = lngFortschritt
                pbForm.pgbDetail.Refresh()
                ' DoEvents lets the window repaint and handle input between files; other UI events
                ' can also run while dsUpdate is only partly processed.
                Application.DoEvents()
            Next
            ' Fill left the rows Unchanged, and AcceptChanges returns them to that state with the
            ' new md5FGDCheck values as their original values, so the table shows no pending edits
            ' afterwards.
            dsUpdate.Tables("staAppArtikel").AcceptChanges()


            'Produkte - staAppProdukt
            lngMax = dsUpdate.Tables("staAppProdukt").Rows.Count
            pbForm.pgbDetail.Text = "0 von " & lngMax & " Dateien überprüft"
            lngFortschritt = 0
            pbForm.pgbDetail.Value = 0
            pbForm.pgbDetail.Maximum = lngMax
            pbForm.pgbDetail.Refresh()
            pbForm.lblNachrichten.Text = "Einzel-Produkt - Lokale Dateien werden überprüft"
            pbForm.lblNachrichten.Refresh()

            For Each mydr In dsUpdate.Tables("staAppProdukt").Rows
                lngFortschritt = lngFortschritt + 1
                LocalMD5 = ""
                DateiName = ""
                ' Products take their file name from KomplettDatei, matching the column the
                ' product loader selects.
                If IsDBNull(mydr("KomplettDatei")) = False Then
                    DateiName = mydr("KomplettDatei")
                End If
                mydr.BeginEdit()
                If DateiName <> "" Then
                    If File.Exists(strSYSDBPfad & "\" & DateiName) = True Then
                        LocalMD5 = modMD5.MD5FileHash(strSYSDBPfad & "\" & DateiName)
                        mydr.Item("md5FGDCheck") = LocalMD5
                    Else
                        mydr.Item("md5FGDCheck") = ""
                    End If
                Else
                    mydr.Item("md5FGDCheck") = ""
                End If
                mydr.EndEdit()
                pbForm.pgbDetail.Text = lngFortschritt & " von " & lngMax & " Dateien überprüft"
                pbForm.pgbDetail.Value = lngFortschritt
                pbForm.pgbDetail.Refresh()
                Application.DoEvents()
            Next
            dsUpdate.Tables("staAppProdukt").AcceptChanges()


            'Produkt-Artikel - staAppProduktArtikel
            lngMax = dsUpdate.Tables("staAppProduktArtikel").Rows.Count
            pbForm.pgbDetail.Text = "0 von " & lngMax & " Dateien überprüft"
            lngFortschritt = 0
            pbForm.pgbDetail.Value = 0
            pbForm.pgbDetail.Maximum = lngMax
            pbForm.pgbDetail.Refresh()
            pbForm.lblNachrichten.Text = "Einzel-Produkt-Artikel - Lokale Dateien werden überprüft"
            pbForm.lblNachrichten.Refresh()
            ' Product articles use ArtikelDatei, like single articles.
            For Each mydr In dsUpdate.Tables("staAppProduktArtikel").Rows
                lngFortschritt = lngFortschritt + 1
                LocalMD5 = ""
                DateiName = ""
                If IsDBNull(mydr("ArtikelDatei")) = False Then
                    DateiName = mydr("ArtikelDatei")
                End If
                mydr.BeginEdit()
                If DateiName <> "" Then
                    If File.Exists(strSYSDBPfad & "\" & DateiName) = True Then
                        LocalMD5 = modMD5.MD5FileHash(strSYSDBPfad & "\" & DateiName)
                        mydr.Item("md5FGDCheck") = LocalMD5
                    Else
                        mydr.Item("md5FGDCheck") = ""
                    End If
                Else
                    mydr.Item("md5FGDCheck") = ""
                End If
                mydr.EndEdit()
                pbForm.pgbDetail.Text = lngFortschritt & " von " & lngMax & " Dateien überprüft"
                pbForm.pgbDetail.Value = lngFortschritt
                pbForm.pgbDetail.Refresh()
                Application.DoEvents()
            Next
            dsUpdate.Tables("staAppProduktArtikel").AcceptChanges()

            'Produkt-Version - staAppProduktVersionen
            lngMax = dsUpdate.Tables("staAppProduktVersionen").Rows.Count
            pbForm.pgbDetail.Text = "0 von " & lngMax & " Dateien überprüft"
            lngFortschritt = 0
            pbForm.pgbDetail.Value = 0
            pbForm.pgbDetail.Maximum = lngMax
            pbForm.pgbDetail.Refresh()
            pbForm.lblNachrichten.Text = "Einzel-PV - Lokale Dateien werden überprüft"
            pbForm.lblNachrichten.Refresh()
            For Each mydr In dsUpdate.Tables("staAppProduktVersionen").Rows
                lngFortschritt = lngFortschritt + 1
                LocalMD5 = ""
                DateiName = ""
                ' Product versions take their file name from DateiDatei.
                If IsDBNull(mydr("DateiDatei")) = False Then
                    DateiName = mydr("DateiDatei")
                End If
                mydr.BeginEdit()
                If DateiName <> "" Then
                    If File.Exists(strSYSDBPfad & "\" & DateiName) = True Then
                        LocalMD5 = modMD5.MD5FileHash(strSYSDBPfad & "\" & DateiName)
                        mydr.Item("md5FGDCheck") = LocalMD5
                    Else
                        mydr.Item("md5FGDCheck") = ""
                    End If
                Else
                    mydr.Item("md5FGDCheck") = ""
                End If
                mydr.EndEdit()
                pbForm.pgbDetail.Text = lngFortschritt & " von " & lngMax & " Dateien überprüft"
                pbForm.pgbDetail.Value = lngFortschritt
                pbForm.pgbDetail.Refresh()
                Application.DoEvents()
            Next
            dsUpdate.Tables("staAppProduktVersionen").AcceptChanges()


            'Produkt-PV-Artikel - staAppProduktVersionenArtikel
            lngMax = dsUpdate.Tables("staAppProduktVersionenArtikel").Rows.Count
            pbForm.pgbDetail.Text = "0 von " & lngMax & " Dateien überprüft"
            lngFortschritt = 0
            pbForm.pgbDetail.Value = 0
            pbForm.pgbDetail.Maximum = lngMax
            pbForm.pgbDetail.Refresh()
            pbForm.lblNachrichten.Text = "Einzel-PV-Artikel - Lokale Dateien werden überprüft"
            pbForm.lblNachrichten.Refresh()
            ' Version articles use ArtikelDatei again.
            For Each mydr In dsUpdate.Tables("staAppProduktVersionenArtikel").Rows
                lngFortschritt = lngFortschritt + 1
                LocalMD5 = ""
                DateiName = ""
                If IsDBNull(mydr("ArtikelDatei")) = False Then
                    DateiName = mydr("ArtikelDatei")
                End If
                mydr.BeginEdit()
                If DateiName <> "" Then
                    If File.Exists(strSYSDBPfad & "\" & DateiName) = True Then
                        LocalMD5 = modMD5.MD5FileHash(strSYSDBPfad & "\" & DateiName)
                        mydr.Item("md5FGDCheck") = LocalMD5
                    Else
                        mydr.Item("md5FGDCheck") = ""
                    End If
                Else
                    mydr.Item("md5FGDCheck") = ""
                End If
                mydr.EndEdit()
                pbForm.pgbDetail.Text = lngFortschritt & " von " & lngMax & " Dateien überprüft"
                pbForm.pgbDetail.Value = lngFortschritt
                pbForm.pgbDetail.Refresh()
                Application.DoEvents()
            Next
            dsUpdate.Tables("staAppProduktVersionenArtikel").AcceptChanges()

            'RENBEDOR-Aktuell-Straße - pubRENBEDORAktuellStrasse
            lngMax = dsUpdate.Tables("pubRENBEDORAktuellStrasse").Rows.Count
            pbForm.pgbDetail.Text = "0 von " & lngMax & " Dateien überprüft"
            lngFortschritt = 0
            pbForm.pgbDetail.Value = 0
            pbForm.pgbDetail.Maximum = lngMax
            pbForm.pgbDetail.Refresh()
            pbForm.lblNachrichten.Text = "RENBEDOR Aktuell Straße - Lokale Dateien werden überprüft"
            pbForm.lblNachrichten.Refresh()
            ' The two Aktuell tables are processed last, in the same order as their loaders ran.
            For Each mydr In dsUpdate.Tables("pubRENBEDORAktuellStrasse").Rows
                lngFortschritt = lngFortschritt + 1
                LocalMD5 = ""
                DateiName = ""
                If IsDBNull(mydr("ArtikelDatei")) = False Then
                    DateiName = mydr("ArtikelDatei")
                End If
                mydr.BeginEdit()
                If DateiName <> "" Then
                    If File.Exists(strSYSDBPfad & "\" & DateiName) = True Then
                        LocalMD5 = modMD5.MD5FileHash(strSYSDBPfad & "\" & DateiName)
                        mydr.Item("md5FGDCheck") = LocalMD5
                    Else
                        mydr.Item("md5FGDCheck") = ""
                    End If
                Else
                    mydr.Item("md5FGDCheck") = ""
                End If
                mydr.EndEdit()
                pbForm.pgbDetail.Text = lngFortschritt & " von " & lngMax & " Dateien überprüft"
                pbForm.pgbDetail.Value = lngFortschritt
                pbForm.pgbDetail.Refresh()
                Application.DoEvents()
            Next
            dsUpdate.Tables("pubRENBEDORAktuellStrasse").AcceptChanges()

            'RENBEDOR-Aktuell-Schiene - pubRENBEDORAktuellSchiene
            lngMax = dsUpdate.Tables("pubRENBEDORAktuellSchiene").Rows.Count
            pbForm.pgbDetail.Text = "0 von " & lngMax & " Dateien überprüft"
            lngFortschritt = 0
            pbForm.pgbDetail.Value = 0
            pbForm.pgbDetail.Maximum = lngMax
            pbForm.pgbDetail.Refresh()
            pbForm.lblNachrichten.Text = "RENBEDOR Aktuell Schiene - Lokale Dateien werden überprüft"
            pbForm.lblNachrichten.Refresh()
            ' This is the last table; after its AcceptChanges the Try ends and the window is
            ' closed below.
            For Each mydr In dsUpdate.Tables("pubRENBEDORAktuellSchiene").Rows
                lngFortschritt = lngFortschritt + 1
                LocalMD5 = ""
                DateiName = ""
                If IsDBNull(mydr("ArtikelDatei")) = False Then
                    DateiName = mydr("ArtikelDatei")
                End If
                mydr.BeginEdit()
                If DateiName <> "" Then
                    If File.Exists(strSYSDBPfad & "\" & DateiName) = True Then
                        LocalMD5 = modMD5.MD5FileHash(strSYSDBPfad & "\" & DateiName)
                        mydr.Item("md5FGDCheck") = LocalMD5
                    Else
                        mydr.Item("md5FGDCheck") = ""
                    End If
                Else
                    mydr.Item("md5FGDCheck") = ""
                End If
                mydr.EndEdit()
                pbForm.pgbDetail.Text = lngFortschritt & " von " & lngMax & " Dateien überprüft"
                pbForm.pgbDetail.Value = lngFortschritt
                pbForm.pgbDetail.Refresh()
                Application.DoEvents()
            Next
            dsUpdate.Tables("pubRENBEDORAktuellSchiene").AcceptChanges()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This sits after the Try block, so the window also closes when an error stops the pass
        ' early. The error is shown; rows and tables done before it keep their values, and the
        ' rest stay DBNull.
        pbForm.Close()
        pbForm.Dispose()

    End Sub

End Module

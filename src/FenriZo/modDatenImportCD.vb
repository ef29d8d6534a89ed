''' <summary>
''' Copies rows from temporary Jet database files into matching target files in the folder passed
''' in, while showing progress on the caller's form. MakeDatenImportCD opens one source/target pair
''' into the two module-level connections, calls a copy routine that works through those shared
''' fields, and closes the pair before it opens the next one. The first pair copies ten tables,
''' which are listed in a lookup table and handled by MakeDatenCopy; the second and third pairs each
''' copy one fixed table through MakeIndexGesamt and MakeIndexSeiten. Each copy routine loads all
''' source rows, builds an empty table shaped like the target, fills it column by column, and writes
''' it through a command-builder adapter, so every copied row is sent as an INSERT. The copy
''' routines must only run while a pair is open, because they use both fields without opening
''' anything themselves.
''' </summary>
Module modDatenImportCD
    ''' <summary>
    ''' Source side of the pair that is currently open; it is reassigned for each of the three
    ''' phases and is only read from.
    ''' </summary>
    Private myConnRENBEDOR01 As OleDb.OleDbConnection
    ''' <summary>
    ''' Target side of the pair that is currently open; the copy routines read its table shape and
    ''' write the copied rows through it.
    ''' </summary>
    Private myConnRENBEDOR02 As OleDb.OleDbConnection

    ''' <summary>
    ''' Returns True only after all three phases finish. It returns False when a file of a pair
    ''' cannot be opened. An exception thrown while copying is not caught here: the Finally of that
    ''' phase closes the pair and the exception reaches the caller.
    ''' </summary>
    Public Function MakeDatenImportCD(ByVal strPfad As String, ByRef frmAktFileCopy As frmFileCopy) As Boolean
        Dim tblTable As DataTable
        Dim recTabelle As DataRow
        Dim shtLoop As Short
        Dim strConnRENBEDOR As String

        ' Set up front so that each early Exit Function returns False.
        MakeDatenImportCD = False

        Try
            'Datenbank öffnen
            strConnRENBEDOR = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\TEMPFSV2.fgd';"
            myConnRENBEDOR01 = New OleDb.OleDbConnection(strConnRENBEDOR)
            myConnRENBEDOR01.Open()
            ' If this second open fails, the first file of the pair is already open and must be
            ' released in the Catch.
            strConnRENBEDOR = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\RENBEDOR2.fgd';"
            myConnRENBEDOR02 = New OleDb.OleDbConnection(strConnRENBEDOR)
            myConnRENBEDOR02.Open()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "RENBEDOR Reader")
            ' the file of the pair that did open is released
            If myConnRENBEDOR01 IsNot Nothing Then myConnRENBEDOR01.Dispose()
            ' Nothing has been copied yet when this exit is taken from the first phase.
            Exit Function
        End Try

        'Arbeitstabelle festlegen
        tblTable = New DataTable
        ' shtLoop counts the tables that have been copied and drives the progress bar; it is reset
        ' again before the loop.
        shtLoop = 0
        'IDPos  strTabelleId
        '1	    pubRENBEDORAktuellSchiene	IDArtikel
        '2	    pubRENBEDORAktuellStrasse	IDArtikel
        '3	    staCDProduktion	        IDCDProduktion
        '4	    staProduktgruppenArtikelgruppen	IDArtikelgruppe

        '5	    staProduktgruppenArtikelgruppenArtikel	IDArtikel
        '6	    staProduktgruppenstruktur	IDProduktgruppenStruktur
        '7	    staProduktgruppenstrukturAusnahmen	IDProduktgruppenStrukturAusnahmen
        '8	    staProduktVersionen	IDProduktVersion
        '9	    staProduktVersionenArtikel	IDProduktArtikel
        '10	    vgProduktgruppe	IDProduktgruppe

        'Spaltendefinition
        tblTable.Columns.Add("IDPos", System.Type.GetType("System.Int16"))
        ' Only strTabelle and strID are read later. IDPos is never read, and the copy order is the
        ' order in which the rows are added below.
        tblTable.Columns.Add("strTabelle", System.Type.GetType("System.String"))
        tblTable.Columns.Add("strID", System.Type.GetType("System.String"))

        'Satz1
        recTabelle = tblTable.NewRow
        recTabelle.BeginEdit()
        recTabelle("IDPos") = 1
        recTabelle("strTabelle") = "pubRENBEDORAktuellSchiene"
        recTabelle("strID") = "IDArtikel"
        recTabelle.EndEdit()
        tblTable.Rows.Add(recTabelle)

        'Satz2
        recTabelle = tblTable.NewRow
        recTabelle.BeginEdit()
        recTabelle("IDPos") = 2
        recTabelle("strTabelle") = "pubRENBEDORAktuellStrasse"
        recTabelle("strID") = "IDArtikel"
        recTabelle.EndEdit()
        tblTable.Rows.Add(recTabelle)

        'Satz3
        recTabelle = tblTable.NewRow
        recTabelle.BeginEdit()
        recTabelle("IDPos") = 3
        recTabelle("strTabelle") = "staCDProduktion"
        recTabelle("strID") = "IDCDProduktion"
        recTabelle.EndEdit()
        tblTable.Rows.Add(recTabelle)

        'Satz4
        recTabelle = tblTable.NewRow
        recTabelle.BeginEdit()
        recTabelle("IDPos") = 4
        recTabelle("strTabelle") = "staProduktgruppenArtikelgruppen"
        recTabelle("strID") = "IDArtikelgruppe"
        recTabelle.EndEdit()
        tblTable.Rows.Add(recTabelle)

        'Satz5
        recTabelle = tblTable.NewRow
        recTabelle.BeginEdit()
        recTabelle("IDPos") = 5
        recTabelle("strTabelle") = "staProduktgruppenArtikelgruppenArtikel"
        recTabelle("strID") = "IDArtikel"
        recTabelle.EndEdit()
        tblTable.Rows.Add(recTabelle)

        'Satz6
        recTabelle = tblTable.NewRow
        recTabelle.BeginEdit()
        recTabelle("IDPos") = 6
        recTabelle("strTabelle") = "staProduktgruppenstruktur"
        recTabelle("strID") = "IDProduktgruppenStruktur"
        recTabelle.EndEdit()
        tblTable.Rows.Add(recTabelle)

        'Satz7
        recTabelle = tblTable.NewRow
        recTabelle.BeginEdit()
        recTabelle("IDPos") = 7
        recTabelle("strTabelle") = "staProduktgruppenstrukturAusnahmen"
        recTabelle("strID") = "IDProduktgruppenStrukturAusnahmen"
        recTabelle.EndEdit()
        tblTable.Rows.Add(recTabelle)

        'Satz8
        recTabelle = tblTable.NewRow
        recTabelle.BeginEdit()
        recTabelle("IDPos") = 8
        recTabelle("strTabelle") = "staProduktVersionen"
        recTabelle("strID") = "IDProduktVersion"
        recTabelle.EndEdit()
        tblTable.Rows.Add(recTabelle)

        'Satz9
        recTabelle = tblTable.NewRow
        recTabelle.BeginEdit()
        recTabelle("IDPos") = 9
        recTabelle("strTabelle") = "staProduktVersionenArtikel"
        recTabelle("strID") = "IDProduktArtikel"
        recTabelle.EndEdit()
        tblTable.Rows.Add(recTabelle)

        'Satz10
        recTabelle = tblTable.NewRow
        recTabelle.BeginEdit()
        recTabelle("IDPos") = 10
        recTabelle("strTabelle") = "vgProduktgruppe"
        recTabelle("strID") = "IDProduktgruppe"
        recTabelle.EndEdit()
        tblTable.Rows.Add(recTabelle)

        'Progressbar
        frmAktFileCopy.proDateien.Value = 0
        ' 12 steps means ten tables, then the two index phases: the loop sets the bar to 1..10,
        ' MakeIndexGesamt ends at 11 and MakeIndexSeiten ends at 12.
        frmAktFileCopy.proDateien.Maximum = 12
        frmAktFileCopy.lblDateien.Text = "Datenabgleich wird durchgeführt, bitte warten!"
        frmAktFileCopy.lblDateien.Refresh()

        'Dateien überspielen
        shtLoop = 0

        Try
            ' Tables are copied one after another in row order. An exception from one table ends
            ' the loop, so the later tables are skipped.
            For Each recTabelle In tblTable.Rows
                shtLoop += 1
                ' Read errors inside MakeDatenCopy are only shown as a message and do not stop
                ' this loop; only an error while writing leaves it.
                Call MakeDatenCopy(CStr(recTabelle.Item("strTabelle")), CStr(recTabelle.Item("strID")))
                frmAktFileCopy.proDateien.Value = shtLoop
                frmAktFileCopy.proDateien.Refresh()
            Next recTabelle
        Finally
            'Datenbank schliessen
            myConnRENBEDOR01.Close()
            myConnRENBEDOR01.Dispose()
            myConnRENBEDOR02.Close()
            myConnRENBEDOR02.Dispose()
        End Try


        'Datenbank öffnen
        Try
            ' The fields that held the first pair are disposed by now, so they can take new
            ' connections for this pair.
            strConnRENBEDOR = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\TEMPFSVIG.fgd';"
            myConnRENBEDOR01 = New OleDb.OleDbConnection(strConnRENBEDOR)
            myConnRENBEDOR01.Open()
            strConnRENBEDOR = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\FSVIG.fgd';"
            myConnRENBEDOR02 = New OleDb.OleDbConnection(strConnRENBEDOR)
            myConnRENBEDOR02.Open()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "RENBEDOR Reader")
            ' the file of the pair that did open is released
            If myConnRENBEDOR01 IsNot Nothing Then myConnRENBEDOR01.Dispose()
            Exit Function
        End Try

        'Spezielle Funktion fuer die Abspeicherung der Indexdaten
        Try
            ' Copies staArtikelInhalt from TEMPFSVIG into FSVIG using the connections opened just
            ' above.
            Call MakeIndexGesamt()
        Finally
            'Datenbank schliessen
            myConnRENBEDOR01.Close()
            myConnRENBEDOR01.Dispose()
            myConnRENBEDOR02.Close()
            myConnRENBEDOR02.Dispose()
        End Try
        ' Step 11 of 12 is reached only if MakeIndexGesamt returned without throwing.
        frmAktFileCopy.proDateien.Value = 11
        frmAktFileCopy.proDateien.Refresh()


        'Datenbank öffnen
        Try
            strConnRENBEDOR = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\TEMPFSVIS.fgd';"
            myConnRENBEDOR01 = New OleDb.OleDbConnection(strConnRENBEDOR)
            myConnRENBEDOR01.Open()
            strConnRENBEDOR = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\FSVIS.fgd';"
            myConnRENBEDOR02 = New OleDb.OleDbConnection(strConnRENBEDOR)
            myConnRENBEDOR02.Open()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "RENBEDOR Reader")
            ' the file of the pair that did open is released
            If myConnRENBEDOR01 IsNot Nothing Then myConnRENBEDOR01.Dispose()
            Exit Function
        End Try

        'Spezielle Funktion fuer die Abspeicherung der Indexseiten
        Try
            ' Copies staArtikelInhaltSeiten from TEMPFSVIS into FSVIS.
            Call MakeIndexSeiten()
        Finally
            'Datenbank schliessen
            myConnRENBEDOR01.Close()
            myConnRENBEDOR01.Dispose()
            myConnRENBEDOR02.Close()
            myConnRENBEDOR02.Dispose()
        End Try
        frmAktFileCopy.proDateien.Value = 12
        frmAktFileCopy.proDateien.Refresh()
        ' Clears the wait message once the last phase has finished.
        frmAktFileCopy.lblDateien.Text = ""
        frmAktFileCopy.lblDateien.Refresh()

        frmAktFileCopy.proDateien.Value = 12
        frmAktFileCopy.proDateien.Refresh()

        'Positiv beantworten
        MakeDatenImportCD = True

    End Function

    ''' <summary>
    ''' strTabelle and strID are joined straight into the SQL text, so both must be valid names. The
    ''' table must exist in both open files, and strID must be a column of the target table. The
    ''' source file is read through connection 01 and the target file through connection 02.
    ''' </summary>
    Private Sub MakeDatenCopy(ByVal strTabelle As String, ByVal strID As String)
        Dim daADB As OleDb.OleDbDataAdapter
        Dim mycmd As OleDb.OleDbCommand
        Dim strSQL As String
        Dim tblADB As DataTable
        Dim tblRENBEDOR As DataTable
        Dim recADB As DataRow
        Dim recRENBEDOR As DataRow
        Dim colADB As DataColumn
        Dim olcbSQL As OleDb.OleDbCommandBuilder

        'Arbeitstabellen instantieren
        tblADB = New DataTable
        tblRENBEDOR = New DataTable

        'Daten für ADB lesen
        Try

            strSQL = "SELECT *"
            strSQL = strSQL & " FROM " & strTabelle

            ' No filter, so every source row is loaded into memory at once.
            mycmd = New OleDb.OleDbCommand(strSQL, myConnRENBEDOR01)
            daADB = New OleDb.OleDbDataAdapter(mycmd)
            daADB.Fill(tblADB)
            daADB.Dispose()
            mycmd.Dispose()

            'Daten für RENBEDOR lesen
            strSQL = "SELECT *"
            strSQL = strSQL & " FROM " & strTabelle
            ' Rows that have a key value are filtered out, so tblRENBEDOR gets the target's columns
            ' without loading the target's data.
            strSQL = strSQL & " WHERE " & strID & " IS NULL"

            mycmd = New OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            daADB = New OleDb.OleDbDataAdapter(mycmd)
            daADB.Fill(tblRENBEDOR)
            daADB.Dispose()
            mycmd.Dispose()


        Catch ex As Exception
            ' The error is only shown; the sub then goes on with whatever the two tables hold at
            ' this point.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "RENBEDOR Reader")
        Finally

        End Try


        'Daten austauschen
        For Each recADB In tblADB.Rows
            'Neuer DATENimportsatz 
            recRENBEDOR = tblRENBEDOR.NewRow
            recRENBEDOR.BeginEdit()

            ' Values are matched by column name. A source column that is missing from the target
            ' makes the indexer throw. A target column that is missing from the source keeps the
            ' table's default value, for example DBNull when the target has an extra column the
            ' source lacks.
            For Each colADB In tblADB.Columns
                recRENBEDOR(colADB.ColumnName) = recADB(colADB.ColumnName)
            Next

            recRENBEDOR.EndEdit()
            ' The new row is in the Added state, which is why Update below issues an INSERT for
            ' it.
            tblRENBEDOR.Rows.Add(recRENBEDOR)

        Next

        strSQL = "SELECT *"
        strSQL = strSQL & " FROM " & strTabelle
        ' The adapter uses the unfiltered select so that the command builder takes its column list
        ' from the whole target table.
        daADB = New OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR02)
        olcbSQL = New OleDb.OleDbCommandBuilder(daADB)
        daADB.InsertCommand = olcbSQL.GetInsertCommand
        ' The command builder can only build this command when the target table has a primary key
        ' or unique column. At run time it is never used, because every row is Added, not
        ' Modified.
        daADB.UpdateCommand = olcbSQL.GetUpdateCommand
        ' If the target enforces a unique key and a copied key already exists, Update throws.
        ' There is no catch here, so the exception leaves MakeDatenImportCD, after its Finally
        ' has closed both files, and the remaining tables are not copied.
        daADB.Update(tblRENBEDOR)
        ' Marks the written rows as unchanged right before the table is disposed; the table is not
        ' used afterwards.
        tblRENBEDOR.AcceptChanges()
        olcbSQL.Dispose()
        daADB.Dispose()
        tblADB.Dispose()
        tblRENBEDOR.Dispose()

    End Sub

    ''' <summary>
    ''' Follows the same read, fill and insert steps as MakeDatenCopy, but for the fixed table
    ''' staArtikelInhalt and the key column ID, on the second pair of files.
    ''' </summary>
    Private Sub MakeIndexGesamt()
        Dim daADB As OleDb.OleDbDataAdapter
        Dim mycmd As OleDb.OleDbCommand
        Dim strSQL As String
        Dim tblADB As DataTable
        Dim tblRENBEDOR As DataTable
        Dim recADB As DataRow
        Dim recRENBEDOR As DataRow
        Dim colADB As DataColumn
        Dim olcbSQL As OleDb.OleDbCommandBuilder

        'Arbeitstabellen instantieren
        tblADB = New DataTable
        tblRENBEDOR = New DataTable

        'Daten für ADB lesen
        Try

            strSQL = "SELECT *"
            strSQL += " FROM staArtikelInhalt"


            mycmd = New OleDb.OleDbCommand(strSQL, myConnRENBEDOR01)
            daADB = New OleDb.OleDbDataAdapter(mycmd)
            daADB.Fill(tblADB)
            daADB.Dispose()
            mycmd.Dispose()

            'Daten für RENBEDOR lesen
            strSQL = "SELECT *"
            strSQL += " FROM staArtikelInhalt"

            ' The same empty-shape read as in MakeDatenCopy, here based on the column ID: only the
            ' target's columns come back, not its rows.
            strSQL += " WHERE  ID IS NULL"

            mycmd = New OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            daADB = New OleDb.OleDbDataAdapter(mycmd)
            daADB.Fill(tblRENBEDOR)
            daADB.Dispose()
            mycmd.Dispose()


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "RENBEDOR Reader")
        Finally

        End Try

        'Daten austauschen

        For Each recADB In tblADB.Rows
            'Neuer DATENimportsatz 

            recRENBEDOR = tblRENBEDOR.NewRow
            recRENBEDOR.BeginEdit()

            ' Same name-based copy of each column; a source column that is missing from the target
            ' throws.
            For Each colADB In tblADB.Columns
                recRENBEDOR(colADB.ColumnName) = recADB(colADB.ColumnName)
            Next

            recRENBEDOR.EndEdit()
            tblRENBEDOR.Rows.Add(recRENBEDOR)

        Next

        strSQL = "SELECT *"
        strSQL += " FROM staArtikelInhalt"
        daADB = New OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR02)
        olcbSQL = New OleDb.OleDbCommandBuilder(daADB)
        daADB.InsertCommand = olcbSQL.GetInsertCommand
        daADB.UpdateCommand = olcbSQL.GetUpdateCommand
        ' Inserts every source row into FSVIG. An exception goes back to MakeDatenImportCD, whose
        ' Finally closes this pair, and the bar stays at 10.
        daADB.Update(tblRENBEDOR)
        tblRENBEDOR.AcceptChanges()
        olcbSQL.Dispose()
        daADB.Dispose()
        tblADB.Dispose()
        tblRENBEDOR.Dispose()

    End Sub

    ''' <summary>
    ''' Same steps as MakeIndexGesamt for the table staArtikelInhaltSeiten, on the third pair,
    ''' TEMPFSVIS and FSVIS.
    ''' </summary>
    Private Sub MakeIndexSeiten()
        Dim daADB As OleDb.OleDbDataAdapter
        Dim mycmd As OleDb.OleDbCommand
        Dim strSQL As String
        Dim tblADB As DataTable
        Dim tblRENBEDOR As DataTable
        Dim recADB As DataRow
        Dim recRENBEDOR As DataRow
        Dim colADB As DataColumn
        Dim olcbSQL As OleDb.OleDbCommandBuilder

        'Arbeitstabellen instantieren
        tblADB = New DataTable
        tblRENBEDOR = New DataTable

        'Daten für ADB lesen
        Try

            strSQL = "SELECT *"
            strSQL += " FROM staArtikelInhaltSeiten"


            mycmd = New OleDb.OleDbCommand(strSQL, myConnRENBEDOR01)
            daADB = New OleDb.OleDbDataAdapter(mycmd)
            daADB.Fill(tblADB)
            daADB.Dispose()
            mycmd.Dispose()

            'Daten für RENBEDOR lesen
            strSQL = "SELECT *"
            strSQL += " FROM staArtikelInhaltSeiten"

            ' Keeps the target's columns and leaves out its rows, so the DataTable starts empty.
            strSQL += " WHERE  ID IS NULL"


            mycmd = New OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            daADB = New OleDb.OleDbDataAdapter(mycmd)
            daADB.Fill(tblRENBEDOR)
            daADB.Dispose()
            mycmd.Dispose()


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "RENBEDOR Reader")
        Finally

        End Try

        'Daten austauschen

        For Each recADB In tblADB.Rows
            'Neuer DATENimportsatz 

            recRENBEDOR = tblRENBEDOR.NewRow
            recRENBEDOR.BeginEdit()


            For Each colADB In tblADB.Columns

                ' Copies each value by column name from the source row to the new target row.
                recRENBEDOR(colADB.ColumnName) = recADB(colADB.ColumnName)

            Next

            recRENBEDOR.EndEdit()
            tblRENBEDOR.Rows.Add(recRENBEDOR)

        Next


        strSQL = "SELECT *"
        strSQL += " FROM staArtikelInhaltSeiten"

        daADB = New OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR02)
        olcbSQL = New OleDb.OleDbCommandBuilder(daADB)
        daADB.InsertCommand = olcbSQL.GetInsertCommand
        daADB.UpdateCommand = olcbSQL.GetUpdateCommand
        ' Each added row becomes an INSERT into FSVIS. A failure here propagates to the caller
        ' after its Finally has closed this pair.
        daADB.Update(tblRENBEDOR)
        tblRENBEDOR.AcceptChanges()
        olcbSQL.Dispose()
        daADB.Dispose()
        tblADB.Dispose()
        tblRENBEDOR.Dispose()

    End Sub

End Module

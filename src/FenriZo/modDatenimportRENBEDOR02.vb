''' <summary>
''' Copies a fixed set of catalogue, licence, product and software tables from an older Jet database
''' file into a newer one. The tables have the same names in both files, and in several cases the
''' new file's tables have extra columns. The public function opens one OLE DB connection to each
''' file, keeps them in the two module fields, and then calls one private step per table in a fixed
''' order. Each step reads all source rows, loads the target table's column layout with a query that
''' asks only for rows whose key is Null, copies every row column by column by name, and fills the
''' new columns with fixed defaults. It then inserts the rows with commands built by
''' OleDbCommandBuilder, outside any transaction, so tables written by steps that finished stay in
''' the new file when a later step throws.
''' </summary>
Module modDatenImportRENBEDOR02
    ''' <summary>
    ''' Connection to the old file, read by every step and never written through. It is assigned and
    ''' opened by MakeDatenimportRENBEDOR02 before the first step, closed and disposed after the
    ''' last one, and between calls it still refers to the disposed object.
    ''' </summary>
    Private myConnRENBEDOR02 As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Connection to the new file, through which each step reads the target column layout and sends
    ''' its inserts. It shares the lifetime of the field above, so the private steps work only while
    ''' the public function has both open.
    ''' </summary>
    Private myConnRENBEDOR03 As System.Data.OleDb.OleDbConnection

    ''' <summary>
    ''' Copies the catalogue from the old database file at strRENBEDOR02Pfad into the new file at
    ''' strRENBEDOR03Pfad. Both files are opened through the Jet 4.0 OLE DB provider, which only runs
    ''' in a 32-bit process. The function returns False only when one of the two files cannot be
    ''' opened. Otherwise it returns True, or a step ends it with an exception.
    ''' </summary>
    Public Function MakeDatenimportRENBEDOR02(ByVal strRENBEDOR02Pfad As String, ByVal strRENBEDOR03Pfad As String) As Boolean
        Dim strConnRENBEDOR02 As String
        Dim strConnRENBEDOR03 As String

        Try
            '-------------------------------------------------------------------------------------------------
            ' RENBEDOR02 Verbindung übername
            strConnRENBEDOR02 = "Provider='Microsoft.Jet.OLEDB.4.0';" & _
                                "Jet OLEDB:Database Password='<DB_PASSWORD>';" & _
                                "Jet OLEDB:Database Locking Mode=0;" & _
                                "Data Source='" & strRENBEDOR02Pfad & "';"

            ' The path sits between single quotes in the connection string, so a path that itself
            ' contains a single quote ends the value early, and the constructor or Open fails into
            ' the Catch below. Open also throws when the file is missing, is locked by another
            ' process or does not accept the password, and every one of these cases ends in that
            ' Catch with False.
            myConnRENBEDOR02 = New System.Data.OleDb.OleDbConnection(strConnRENBEDOR02)
            myConnRENBEDOR02.Open()

            '-------------------------------------------------------------------------------------------------
            ' RENBEDOR03 Verbindung übername
            strConnRENBEDOR03 = "Provider='Microsoft.Jet.OLEDB.4.0';" & _
                                "Jet OLEDB:Database Password='<DB_PASSWORD>';" & _
                                "Jet OLEDB:Database Locking Mode=0;" & _
                                "Data Source='" & strRENBEDOR03Pfad & "';"

            ' This is opened only after the old file opened successfully, so when this Open fails
            ' the old connection is already open, which is why the Catch releases it.
            myConnRENBEDOR03 = New System.Data.OleDb.OleDbConnection(strConnRENBEDOR03)
            myConnRENBEDOR03.Open()

        Catch expException As Exception
            ' This point is reached when either file cannot be opened, before any table has been
            ' touched. The old file may already be open and is released.
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
            ' The IsNot Nothing test covers a first call in which the constructor for the old file
            ' threw before the field was ever assigned. On later calls the field can still hold
            ' the connection of an earlier run, and disposing that object again has no further
            ' effect.
            If myConnRENBEDOR02 IsNot Nothing Then myConnRENBEDOR02.Dispose()
            ' False means that no table in the new file has been read or written.
            Return False
        End Try

        '--------------------------------------------------------------------------------------
        ' RENBEDOR03 Einstellungen übernehmen
        Try
            ' Each step relies on both module connections being open and finishes before the next
            ' one starts. A read error inside a step is only shown by that step and does not stop
            ' the sequence. An exception from a step's copy loop or insert skips all later steps,
            ' runs the Finally below and then leaves this function as an exception, since this Try
            ' has no Catch. Key values are copied unchanged, so ids that one table stores for
            ' another keep pointing at the same values in the new file.
            MakeRENBEDORAktuellSchiene()
            MakeRENBEDORAktuellStrasse()
            MakeAppArtikel()
            MakeAppArtikelArtikelgruppen()
            MakeAppLizenzen()
            MakeAppLizenzenArtikel()
            MakeAppProdukt()
            MakeAppProduktArtikel()
            MakeAppProduktVersionen()
            MakeAppProduktVersionenArtikel()
            MakeCDProduktion()
            MakeLizenzen()
            MakeProduktgruppenArtikelgruppen()
            MakeProduktgruppenArtikelgruppenArtikel()
            MakeProduktgruppenstruktur()
            MakeProduktgruppenstrukturAusnahmen()
            ' This is the only step that receives an argument. Its copy still runs on the two open
            ' module connections like every other step.
            MakeProduktVersionen(strRENBEDOR02Pfad)
            MakeProduktVersionenArtikel()
            ' The last four steps read objects whose names begin with vg instead of sta or pub,
            ' but they use the same read, copy and insert pattern.
            MakeAppProduktgruppe()
            MakeProduktgruppe()
            MakeSoftwareClient()
            MakeSoftwareServer()

        Finally
            ' Fill and Update leave an already open connection open, so both connections stay open
            ' through all steps and are closed only here, also when a step throws.
            myConnRENBEDOR02.Close()
            ' After Dispose the module field still refers to this object; the next call to this
            ' function replaces it with a new connection.
            myConnRENBEDOR02.Dispose()

            myConnRENBEDOR03.Close()
            myConnRENBEDOR03.Dispose()
        End Try

        ' This is reached whenever all steps returned, including when some of them showed a read
        ' error and copied no rows, so True does not prove that every table was filled.
        Return True
    End Function

    ''' <summary>
    ''' Copies pubRENBEDORAktuellSchiene into the new file. The new table adds NullSeite, and all
    ''' other columns carry over unchanged by name.
    ''' </summary>
    Private Sub MakeRENBEDORAktuellSchiene()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        ' Both tables start without columns, and Fill creates them from each query's result. The
        ' source table therefore gets exactly the columns of the first SELECT, and the target
        ' table gets those of the second.
        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        ' Both reads share one Try, so if the first Fill throws, the second is skipped and the
        ' target table stays without columns.
        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM pubRENBEDORAktuellSchiene"

            ' The columns are listed by name instead of with *, and every name in this list also
            ' appears in the target list below, which the by-name copy loop depends on.
            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' Fill loads every row of the old table without a filter or an ordering, and the rows
            ' are later inserted in the order Fill returns them.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM pubRENBEDORAktuellSchiene"
            ' The Null-key filter makes Fill return the target table's columns with no rows when
            ' the key is never Null. Any rows it does load are marked unchanged by Fill, so Update
            ' leaves them alone and only the copied rows are written.
            strSQL = strSQL & " WHERE  IDArtikel IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' From here tabZieldaten has the new layout, including NullSeite, and its column types
            ' come from the new file. The copy below converts each value to these types on
            ' assignment.
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            ' A read error is only shown, and the method carries on with whatever the two tables
            ' hold. A source read that fails before returning rows means nothing is copied, while
            ' a failed target read leaves no target columns, so the first assignment in the copy
            ' loop throws.
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            ' NewRow returns a row that has the target columns and still belongs to no table; it
            ' joins tabZieldaten only at Rows.Add.
            rowZieldaten = tabZieldaten.NewRow
            ' BeginEdit and EndEdit bracket all assignments of one row, so the row is complete
            ' before Rows.Add checks it against the table's constraints.
            rowZieldaten.BeginEdit()

            ' The loop walks the source columns, not the target ones, so a target column with no
            ' source counterpart keeps its NewRow value unless it is set after the loop.
            For Each mycol In tabAusgangsdaten.Columns
                ' Values, including DBNull, go over by column name. A source column name that is
                ' absent from the target table raises an exception, which leaves this method and
                ' ends the whole import.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            ' Every copied row gets 0 in NullSeite instead of Null.
            rowZieldaten.Item("NullSeite") = 0

            rowZieldaten.EndEdit()
            ' Rows.Add puts the row in the Added state, which is what makes Update send an INSERT
            ' for it.
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
        ' This SELECT has no filter and lists the same columns as the layout query. The adapter
        ' does not use it to load rows; OleDbCommandBuilder reads the table and column schema from
        ' it to generate the INSERT and UPDATE statements.
        strSQL = strSQL & " FROM pubRENBEDORAktuellSchiene"

        ' The adapter builds its own select command from the SQL text on the open new connection,
        ' and that command is the one the builder inspects.
        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        ' GetInsertCommand produces one parameterised INSERT with a parameter for each column of
        ' the SELECT, and Update fills those parameters from each Added row by column name.
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        ' GetUpdateCommand needs key column information and throws when the target table has no
        ' primary or unique key, which ends this step and the import. The UPDATE itself is never
        ' executed here, because every copied row is in the Added state.
        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' Update sends one INSERT per Added row, in row order. The first failing insert, for
        ' example one whose key already exists in the new file, throws, and the rows inserted
        ' before it stay written because there is no transaction.
        myAdapter.Update(tabZieldaten)
        ' AcceptChanges marks every row unchanged. The table is disposed right after, so this has
        ' no further effect on the database.
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        ' Both tables are local to this call, and nothing read here is kept for later steps.
        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()
    End Sub

    ''' <summary>
    ''' Copies pubRENBEDORAktuellStrasse. The column layout and handling are the same as in
    ''' MakeRENBEDORAktuellSchiene: one new column, NullSeite, set to 0.
    ''' </summary>
    Private Sub MakeRENBEDORAktuellStrasse()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        ' Both tables start empty, and Fill gives them their columns in the same way as in
        ' MakeRENBEDORAktuellSchiene.
        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM pubRENBEDORAktuellStrasse"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' All rows of the old table are loaded without a filter or an ordering.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM pubRENBEDORAktuellStrasse"
            ' As in the Schiene step, the Null-key filter yields only the target layout, and any
            ' rows it loads stay unchanged and are not written.
            strSQL = strSQL & " WHERE  IDArtikel IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            ' A failure in either read is only shown. An empty source then means nothing is
            ' inserted, and a target table without columns makes the copy loop throw.
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' The Strasse and Schiene steps use identical column lists and differ only in the
                ' table name they read and write.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            ' NullSeite is the only column with no source counterpart here, and every row gets 0.
            rowZieldaten.Item("NullSeite") = 0

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM pubRENBEDORAktuellStrasse"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' Rows go into pubRENBEDORAktuellStrasse one INSERT at a time. An error here propagates
        ' out of this method and stops all later steps.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()

    End Sub

    ''' <summary>
    ''' Copies staAppArtikel. The new layout has two more columns than the old one: NullSeite, set
    ''' to 0, and IDWoerterbuchProduktion, set explicitly to Null. All other columns go over by
    ''' name, with values converted to the new column types.
    ''' </summary>
    Private Sub MakeAppArtikel()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, PDFSeiten, Erstelldatum, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichzahl, Vergriffen, Ersetzt, ErsetztDurch, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staAppArtikel"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every article row from the old file, with the 28 columns listed above.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Erstelldatum, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichzahl, Vergriffen, Ersetzt, ErsetztDurch, vorhanden, gechecked, IDWoerterbuchProduktion, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staAppArtikel"
            ' The filter on IDArtikel only serves to fetch the 30-column target layout of
            ' staAppArtikel.
            strSQL = strSQL & " WHERE IDArtikel IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            ' When this read fails, the step still reaches the copy loop and either inserts
            ' nothing or throws there, depending on which of the two Fill calls failed.
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' Because the loop runs over the 28 source columns, the two new target columns are
                ' left to the assignments that follow it.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            rowZieldaten.Item("NullSeite") = 0
            ' Assigning DBNull.Value makes the Null explicit, so the INSERT sends Null for this
            ' column. A rule in the new file that forbids Null here would make Update reject the
            ' row.
            rowZieldaten.Item("IDWoerterbuchProduktion") = System.DBNull.Value

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Erstelldatum, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichzahl, Vergriffen, Ersetzt, ErsetztDurch, vorhanden, gechecked, IDWoerterbuchProduktion, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staAppArtikel"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' One INSERT per article is sent, and the rows keep their old IDArtikel values as keys.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()

    End Sub

    ''' <summary>
    ''' Copies staAppArtikelArtikelgruppen. Its old and new layouts list the same three columns, so
    ''' the rows go over unchanged and no defaults are needed.
    ''' </summary>
    Private Sub MakeAppArtikelArtikelgruppen()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
            strSQL = strSQL & " FROM staAppArtikelArtikelgruppen"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every link row from the old file.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
            strSQL = strSQL & " FROM staAppArtikelArtikelgruppen"
            ' The filter on the link's own key column returns the target layout of the three
            ' columns.
            strSQL = strSQL & " WHERE IDArtikelArtikelgruppen IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' All three values, including the link's own key IDArtikelArtikelgruppen, are
                ' carried over, so the new file receives the same key values as the old one.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe"
        strSQL = strSQL & " FROM staAppArtikelArtikelgruppen"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' If the new file already holds a row with one of these key values and that column is a
        ' key there, the insert for that row fails and ends the import.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()

    End Sub

    ''' <summary>
    ''' Copies staAppLizenzen. Both layouts list the same columns, so each row is inserted with
    ''' exactly the values it had in the old file.
    ''' </summary>
    Private Sub MakeAppLizenzen()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungZusatz, FreischaltungAm, LizenzZusatz1, LizenzZusatz2, LizenzZusatz3, IDLizenzart, IDINTApplication, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staAppLizenzen"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every licence row, including the key and release columns, from the old
            ' file.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungZusatz, FreischaltungAm, LizenzZusatz1, LizenzZusatz2, LizenzZusatz3, IDLizenzart, IDINTApplication, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staAppLizenzen"
            ' The query returns only the target layout of the licence table.
            strSQL = strSQL & " WHERE IDAppLizenzen IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            ' A failed read is shown here, and the remaining code of the step then runs on
            ' whatever the tables hold.
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' Columns such as Lizenzkey and the Freischaltung fields are copied as stored, and
                ' nothing in this step reads or changes their content.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDAppLizenzen, AppLizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungZusatz, FreischaltungAm, LizenzZusatz1, LizenzZusatz2, LizenzZusatz3, IDLizenzart, IDINTApplication, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staAppLizenzen"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' The licence rows are inserted in the order Fill returned them.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()
    End Sub

    ''' <summary>
    ''' Copies staAppLizenzenArtikel. The new layout adds ZusatzWert between IDArt and nAktiv, and
    ''' every copied row gets 0 there.
    ''' </summary>
    Private Sub MakeAppLizenzenArtikel()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, IDArt, nAktiv"
            strSQL = strSQL & " FROM staAppLizenzenArtikel"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every row that links a licence to an article.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, IDArt, ZusatzWert, nAktiv"
            strSQL = strSQL & " FROM staAppLizenzenArtikel"
            ' The target layout fetched here includes ZusatzWert, which the source query does not
            ' list.
            strSQL = strSQL & " WHERE IDAppLizenzenArtikel IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' The seven source columns go over by name, and the position of ZusatzWert in the
                ' target list makes no difference to the copy.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            ' Both the copy and the generated INSERT address columns by name, so only the value 0
            ' is fixed here, not the place of the column.
            rowZieldaten.Item("ZusatzWert") = 0

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDAppLizenzenArtikel, IDAppLizenzen, AppLizenznummer, IDArtikel, Ausgabedatum, IDArt, ZusatzWert, nAktiv"
        strSQL = strSQL & " FROM staAppLizenzenArtikel"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' This is the last write of the licence tables; the next step moves on to the product
        ' tables.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()
    End Sub

    ''' <summary>
    ''' Copies staAppProdukt. The new layout adds NullSeite after StartSeite and sets it to 0 for
    ''' every row; otherwise it matches the old column list.
    ''' </summary>
    Private Sub MakeAppProdukt()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDAppProdukt, IDArtikelgruppe, IDProduktgruppenStruktur, Bezeichnung, BezeichnungGB, Ausgabedatum, Aenderungsdatum, AenderungsdatumIntern, Ausserkraftdatum, KomplettLink, KomplettDatei, KomplettExt, md5FGD, StartSeite, PDFSeiten, DateiDatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staAppProdukt"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every product row, including its file link, checksum and page columns.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDAppProdukt, IDArtikelgruppe, IDProduktgruppenStruktur, Bezeichnung, BezeichnungGB, Ausgabedatum, Aenderungsdatum, AenderungsdatumIntern, Ausserkraftdatum, KomplettLink, KomplettDatei, KomplettExt, md5FGD, StartSeite, NullSeite, PDFSeiten, DateiDatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staAppProdukt"
            ' The filter on IDAppProdukt returns the target layout with NullSeite.
            strSQL = strSQL & " WHERE IDAppProdukt IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' Dates, texts and flags pass through unchanged, apart from the conversion to the
                ' new column types.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            ' The default is the same as in the article tables: 0 instead of Null for rows that
            ' come from the old file.
            rowZieldaten.Item("NullSeite") = 0

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDAppProdukt, IDArtikelgruppe, IDProduktgruppenStruktur, Bezeichnung, BezeichnungGB, Ausgabedatum, Aenderungsdatum, AenderungsdatumIntern, Ausserkraftdatum, KomplettLink, KomplettDatei, KomplettExt, md5FGD, StartSeite, NullSeite, PDFSeiten, DateiDatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staAppProdukt"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' One INSERT per product is sent on the open new connection.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()

    End Sub

    ''' <summary>
    ''' Copies staAppProduktArtikel. As in the product table, the only new column is NullSeite, set
    ''' to 0.
    ''' </summary>
    Private Sub MakeAppProduktArtikel()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDAppProduktArtikel, IDAppProdukt, IDArtikel, Sortierung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staAppProduktArtikel"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every row of the old table, one per product and article pair as stored
            ' there.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDAppProduktArtikel, IDAppProdukt, IDArtikel, Sortierung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staAppProduktArtikel"
            ' The layout query uses the table's own key column IDAppProduktArtikel.
            strSQL = strSQL & " WHERE IDAppProduktArtikel IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' IDAppProdukt and IDArtikel keep their old values, so they still match the keys
                ' copied by the product and article steps.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            ' This gives the same NullSeite default as in every other table that gains the column.
            rowZieldaten.Item("NullSeite") = 0

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDAppProduktArtikel, IDAppProdukt, IDArtikel, Sortierung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staAppProduktArtikel"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' The rows are inserted in the order they were read from the old file.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()
    End Sub

    ''' <summary>
    ''' Copies staAppProduktVersionen. The new layout adds only NullSeite, which becomes 0, and all
    ''' other columns go over by name.
    ''' </summary>
    Private Sub MakeAppProduktVersionen()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDAppProduktVersion, IDArtikelgruppe, IDProduktgruppenStruktur, Titel, GBTitel, Versionsnummer, NummerAlt, Ausgabedatum, Aenderungsdatum, AenderungsdatumIntern, ErsetztAm, IDErsetztDurch, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichzahl, DateiLink, DateiDatei, DateiExt, md5FGD, StartSeite, PDFSeiten, DateiDatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staAppProduktVersionen"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every version row from the old file, including replacement and validity
            ' data.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDAppProduktVersion, IDArtikelgruppe, IDProduktgruppenStruktur, Titel, GBTitel, Versionsnummer, NummerAlt, Ausgabedatum, Aenderungsdatum, AenderungsdatumIntern, ErsetztAm, IDErsetztDurch, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichzahl, DateiLink, DateiDatei, DateiExt, md5FGD, StartSeite, NullSeite, PDFSeiten, DateiDatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staAppProduktVersionen"
            ' The filter on IDAppProduktVersion returns the target layout, which includes
            ' NullSeite.
            strSQL = strSQL & " WHERE IDAppProduktVersion IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' IDErsetztDurch keeps its old value. Because version keys are copied unchanged
                ' too, it refers to the same key value in the new file.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            ' Every version row gets 0 in NullSeite instead of Null.
            rowZieldaten.Item("NullSeite") = 0

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDAppProduktVersion, IDArtikelgruppe, IDProduktgruppenStruktur, Titel, GBTitel, Versionsnummer, NummerAlt, Ausgabedatum, Aenderungsdatum, AenderungsdatumIntern, ErsetztAm, IDErsetztDurch, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichzahl, DateiLink, DateiDatei, DateiExt, md5FGD, StartSeite, NullSeite, PDFSeiten, DateiDatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staAppProduktVersionen"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' One INSERT per version is sent; a failing insert stops this step and all later ones.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()
    End Sub

    ''' <summary>
    ''' Copies staAppProduktVersionenArtikel, whose only new column is NullSeite, set to 0.
    ''' </summary>
    Private Sub MakeAppProduktVersionenArtikel()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDAppProduktVersionArtikel, IDAppProduktVersion, IDArtikel, Sortierung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staAppProduktVersionenArtikel"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every row that links a version to an article.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDAppProduktVersionArtikel, IDAppProduktVersion, IDArtikel, Sortierung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staAppProduktVersionenArtikel"
            ' The layout query filters on this table's key IDAppProduktVersionArtikel.
            strSQL = strSQL & " WHERE IDAppProduktVersionArtikel IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' IDAppProduktVersion and IDArtikel go over unchanged, matching the keys copied by
                ' the earlier steps.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            ' This follows the same NullSeite rule as the version table above.
            rowZieldaten.Item("NullSeite") = 0

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDAppProduktVersionArtikel, IDAppProduktVersion, IDArtikel, Sortierung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staAppProduktVersionenArtikel"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' The rows are written in read order, one INSERT each.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()

    End Sub

    ''' <summary>
    ''' Copies staCDProduktion. Both layouts list the same columns, so every row, including its
    ''' three date columns, is inserted unchanged.
    ''' </summary>
    Private Sub MakeCDProduktion()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staCDProduktion"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every production row from the old file.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staCDProduktion"
            ' The filter on IDCDProduktion returns the target layout.
            strSQL = strSQL & " WHERE IDCDProduktion IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' IDProduktgruppe keeps its old value, so it refers to the same group key in the
                ' new file as in the old one.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staCDProduktion"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' One INSERT per row is sent on the new connection.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()

    End Sub

    ''' <summary>
    ''' Copies staLizenzen. Old and new column lists are identical, so the step is a plain
    ''' row-by-row copy with no defaults.
    ''' </summary>
    Private Sub MakeLizenzen()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungZusatz, LizenzkeyZusatz, LizenzkeyZusatz2, LizenzkeyZusatz3, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staLizenzen"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every row of the licence table, including the three LizenzkeyZusatz
            ' columns.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungZusatz, LizenzkeyZusatz, LizenzkeyZusatz2, LizenzkeyZusatz3, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staLizenzen"
            ' The filter on IDLizenzen returns the target layout.
            strSQL = strSQL & " WHERE IDLizenzen IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' The key and the licence fields are copied as stored, without being read or
                ' changed.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDLizenzen, Lizenznummer, Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungZusatz, LizenzkeyZusatz, LizenzkeyZusatz2, LizenzkeyZusatz3, FreischaltungAm, IDLizenztyp, IDLizenzart, IDINTProduktgruppe, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staLizenzen"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' The rows are inserted in read order, and a duplicate key in the new file stops the
        ' import here.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()
    End Sub

    ''' <summary>
    ''' Copies staProduktgruppenArtikelgruppen into a layout with two new columns, IDProduktgruppe
    ''' and OrdnungDESC. It also turns Sortierung, which the loop treats as text in the old file,
    ''' into a whole number.
    ''' </summary>
    Private Sub MakeProduktgruppenArtikelgruppen()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, Bezeichnung, Langtext, Sortierung, CD, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProduktgruppenArtikelgruppen"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every group row, with Sortierung in the middle of the column list; the
            ' target lists it later, which does not matter for a copy by name.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, IDProduktgruppe, Bezeichnung, Langtext, CD, OrdnungDESC, Sortierung, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProduktgruppenArtikelgruppen"
            ' The filter on IDArtikelgruppe returns the target layout, including the two new
            ' columns.
            strSQL = strSQL & " WHERE IDArtikelgruppe IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns

                ' Sortierung is the only column that is not copied as it stands; every other
                ' column falls through to Case Else.
                Select Case mycol.ColumnName
                    Case "Sortierung"
                        ' The Null test comes first because comparing DBNull with "" in Visual
                        ' Basic raises an exception.
                        If Not IsDBNull(rowAusgangsdaten.Item("Sortierung")) Then
                            ' Null and "" both give 0. Other text goes through CLng, so "7" gives
                            ' 7, while text that CLng cannot read, such as a letter, throws an
                            ' InvalidCastException that ends the import.
                            If rowAusgangsdaten.Item("Sortierung") = "" Then
                                rowZieldaten("Sortierung") = 0
                            Else
                                rowZieldaten("Sortierung") = CLng(rowAusgangsdaten.Item("Sortierung"))
                            End If
                        Else
                            rowZieldaten("Sortierung") = 0
                        End If

                    Case Else
                        rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
                End Select
            Next

            ' Every copied group gets IDProduktgruppe "0", a string that the assignment converts
            ' to the target column's type, and OrdnungDESC starts as False.
            rowZieldaten.Item("IDProduktgruppe") = "0"
            rowZieldaten.Item("OrdnungDESC") = False

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)
        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, IDProduktgruppe, Bezeichnung, Langtext, CD, OrdnungDESC, Sortierung, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staProduktgruppenArtikelgruppen"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' One INSERT per group is sent with the converted Sortierung and the two default values.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()

    End Sub

    ''' <summary>
    ''' Copies staProduktgruppenArtikelgruppenArtikel. In the new layout this table gains its own
    ''' key column IDArtikelArtikelgruppen, plus NullSeite. The key is taken from the row's
    ''' IDArtikel, and Sortierung is converted as in MakeProduktgruppenArtikelgruppen.
    ''' </summary>
    Private Sub MakeProduktgruppenArtikelgruppenArtikel()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow
        Dim SortImZIEL As String
        Dim SortImQUELLE As String

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, PDFSeiten, StartSeite, Erstelldatum, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichzahl, Vergriffen, Ersetzt, ErsetztDurch, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProduktgruppenArtikelgruppenArtikel"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every article row of this table from the old file.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Erstelldatum, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichzahl, Vergriffen, Ersetzt, ErsetztDurch, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProduktgruppenArtikelgruppenArtikel"
            ' This query returns the new layout with IDArtikelArtikelgruppen and NullSeite, which
            ' the source query does not list.
            strSQL = strSQL & " WHERE IDArtikel IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            SortImQUELLE = ""
            SortImZIEL = ""

            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            ' This is set before the column loop. The source table has no IDArtikelArtikelgruppen
            ' column, so the loop never overwrites it, and each new row's key equals its
            ' IDArtikel. Two source rows with the same IDArtikel therefore get the same key.
            rowZieldaten.Item("IDArtikelArtikelgruppen") = rowAusgangsdaten.Item("IDArtikel")
            For Each mycol In tabAusgangsdaten.Columns
                Select Case mycol.ColumnName
                    Case "Sortierung"
                        ' The rule is the same as in MakeProduktgruppenArtikelgruppen: Null and ""
                        ' give 0, and "3" gives 3.
                        If Not IsDBNull(rowAusgangsdaten.Item("Sortierung")) Then
                            If rowAusgangsdaten.Item("Sortierung") = "" Then
                                rowZieldaten("Sortierung") = 0
                            Else
                                rowZieldaten("Sortierung") = CLng(rowAusgangsdaten.Item("Sortierung"))
                            End If
                        Else
                            rowZieldaten("Sortierung") = 0
                        End If

                    Case Else
                        ' IDArtikel itself is also copied here, so the new row holds the same
                        ' value in both the key column and IDArtikel.
                        rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
                End Select

            Next

            ' Every copied row gets 0 in NullSeite.
            rowZieldaten.Item("NullSeite") = 0

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)
        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDArtikelArtikelgruppen, IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Erstelldatum, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichzahl, Vergriffen, Ersetzt, ErsetztDurch, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staProduktgruppenArtikelgruppenArtikel"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' One INSERT per row is sent, carrying the derived key and the converted Sortierung.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()

    End Sub

    ''' <summary>
    ''' Copies staProduktgruppenstruktur. The new layout adds IDProduktgruppenStrukturParent,
    ''' Umbruch and Sortierung, which get "0", False and 0 in every copied row.
    ''' </summary>
    Private Sub MakeProduktgruppenstruktur()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDProduktgruppenStruktur, IDProduktgruppe, KK, UU, RR, NUMMER, NUMMERAlt, IDArt, Titel, GBTitel, Ausgabedatum, Ausserkraftdatum, nAnzeigen, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProduktgruppenstruktur"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every structure row from the old file.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDProduktgruppenStruktur, IDProduktgruppenStrukturParent, IDProduktgruppe, KK, UU, RR, NUMMER, NUMMERAlt, IDArt, Titel, GBTitel, Ausgabedatum, Ausserkraftdatum, Umbruch, nAnzeigen, nAktiv, Sortierung, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProduktgruppenstruktur"
            ' The filter on IDProduktgruppenStruktur returns the target layout with the three new
            ' columns.
            strSQL = strSQL & " WHERE  IDProduktgruppenStruktur IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' KK, UU, RR and the number columns are copied as stored.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            ' All copied structure entries get the same parent value, "0", converted to the target
            ' column's type, and none of them takes its parent from the old data.
            rowZieldaten.Item("IDProduktgruppenStrukturParent") = "0"
            rowZieldaten.Item("Umbruch") = False
            rowZieldaten.Item("Sortierung") = 0

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDProduktgruppenStruktur, IDProduktgruppenStrukturParent, IDProduktgruppe, KK, UU, RR, NUMMER, NUMMERAlt, IDArt, Titel, GBTitel, Ausgabedatum, Ausserkraftdatum, Umbruch, nAnzeigen, nAktiv, Sortierung, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staProduktgruppenstruktur"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' One INSERT per structure entry is sent.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()

    End Sub

    ''' <summary>
    ''' Copies staProduktgruppenstrukturAusnahmen. Both layouts list the same columns, including the
    ''' plain, RTF and HTML Beschreibung columns, so the rows go over unchanged.
    ''' </summary>
    Private Sub MakeProduktgruppenstrukturAusnahmen()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDProduktgruppenStrukturAusnahmen, IDProduktgruppenStruktur, IDProduktgruppe, KK, UU, RR, NUMMER, NUMMERAlt, IDArt, Titel, Beschreibung, BeschreibungRTF, BeschreibungHTML, Bemerkungen, Ausgabedatum, Aenderungsdatum, ErsetztAm, Ausserkraftdatum, nAnzeigen, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProduktgruppenstrukturAusnahmen"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every exception row from the old file.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDProduktgruppenStrukturAusnahmen, IDProduktgruppenStruktur, IDProduktgruppe, KK, UU, RR, NUMMER, NUMMERAlt, IDArt, Titel, Beschreibung, BeschreibungRTF, BeschreibungHTML, Bemerkungen, Ausgabedatum, Aenderungsdatum, ErsetztAm, Ausserkraftdatum, nAnzeigen, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProduktgruppenstrukturAusnahmen"
            ' The filter on IDProduktgruppenStrukturAusnahmen returns the target layout.
            strSQL = strSQL & " WHERE IDProduktgruppenStrukturAusnahmen IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' IDProduktgruppenStruktur keeps its old value, matching the structure keys copied
                ' by the step before.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)

        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDProduktgruppenStrukturAusnahmen, IDProduktgruppenStruktur, IDProduktgruppe, KK, UU, RR, NUMMER, NUMMERAlt, IDArt, Titel, Beschreibung, BeschreibungRTF, BeschreibungHTML, Bemerkungen, Ausgabedatum, Aenderungsdatum, ErsetztAm, Ausserkraftdatum, nAnzeigen, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staProduktgruppenstrukturAusnahmen"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' One INSERT per row is sent in read order.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()
    End Sub

    ''' <summary>
    ''' Copies staProduktVersionen. The new layout adds Verbindlichdatum and NullSeite.
    ''' Verbindlichdatum is not assigned, so the copied rows carry Null there, while NullSeite is
    ''' set to 0.
    ''' </summary>
    Private Sub MakeProduktVersionen(ByVal strRENBEDOR02Pfad As String)
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow
        Dim SortImZIEL As String
        Dim SortImQUELLE As String

        Dim strPfad As String


        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        strPfad = System.IO.Path.GetDirectoryName(strRENBEDOR02Pfad)


        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDProduktVersion, IDProduktgruppenStruktur, Titel, GBTitel, Versionsnummer, NummerAlt, Ausgabedatum, Aenderungsdatum, AenderungsdatumIntern, ErsetztAm, IDErsetztDurch, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichzahl, DateiLink, DateiDatei, DateiExt, md5FGD, PDFSeiten, StartSeite, DateiDatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProduktVersionen"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every version row from the old file, with PDFSeiten listed before
            ' StartSeite; the copy by name does not depend on that order.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDProduktVersion, IDProduktgruppenStruktur, Titel, GBTitel, Versionsnummer, NummerAlt, Ausgabedatum, Aenderungsdatum, AenderungsdatumIntern, ErsetztAm, IDErsetztDurch, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichdatum, Verbindlichzahl, DateiLink, DateiDatei, DateiExt, md5FGD, StartSeite, NullSeite, PDFSeiten, DateiDatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProduktVersionen"
            ' The filter on IDProduktVersion returns the target layout with Verbindlichdatum and
            ' NullSeite.
            strSQL = strSQL & " WHERE IDProduktVersion IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()


        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            SortImQUELLE = ""
            SortImZIEL = ""

            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' The old columns, including Verbindlich and Verbindlichzahl, go over by name, and
                ' the new date column is not filled from them.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            ' Every version row gets 0 in NullSeite.
            rowZieldaten.Item("NullSeite") = 0

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)
        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDProduktVersion, IDProduktgruppenStruktur, Titel, GBTitel, Versionsnummer, NummerAlt, Ausgabedatum, Aenderungsdatum, AenderungsdatumIntern, ErsetztAm, IDErsetztDurch, Ausserkraftdatum, Ausserkraftzahl, Notifikationsnummer, Verbindlich, Verbindlichdatum, Verbindlichzahl, DateiLink, DateiDatei, DateiExt, md5FGD, StartSeite, NullSeite, PDFSeiten, DateiDatum, vorhanden, gechecked, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staProduktVersionen"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' One INSERT per version is sent, with Null for Verbindlichdatum.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()

    End Sub

    ''' <summary>
    ''' Copies staProduktVersionenArtikel, whose only new column is NullSeite, set to 0. Neither
    ''' layout of this table has an nAktiv column.
    ''' </summary>
    Private Sub MakeProduktVersionenArtikel()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow
        Dim SortImZIEL As String
        Dim SortImQUELLE As String

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDProduktArtikel, IDProduktVersion, IDArtikel, Sortierung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, PDFSeiten, StartSeite, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProduktVersionenArtikel"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every row that links a product version to an article.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDProduktArtikel, IDProduktVersion, IDArtikel, Sortierung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM staProduktVersionenArtikel"
            ' The filter on IDProduktArtikel returns the target layout.
            strSQL = strSQL & " WHERE IDProduktArtikel IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            SortImQUELLE = ""
            SortImZIEL = ""

            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' IDProduktVersion keeps its old value, matching the keys copied in
                ' MakeProduktVersionen, which runs just before this step.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            ' Every row gets the same NullSeite default of 0.
            rowZieldaten.Item("NullSeite") = 0

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)
        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDProduktArtikel, IDProduktVersion, IDArtikel, Sortierung, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staProduktVersionenArtikel"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' One INSERT per row is sent in read order.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()
    End Sub

    ''' <summary>
    ''' Copies vgAppProduktgruppe. Both layouts list the same columns, so the rows go over
    ''' unchanged.
    ''' </summary>
    Private Sub MakeAppProduktgruppe()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDAppProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM vgAppProduktgruppe"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every App product group from the old file.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDAppProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM vgAppProduktgruppe"
            ' The filter on IDAppProduktgruppe returns the target layout.
            strSQL = strSQL & " WHERE IDAppProduktgruppe IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' Sortierung is copied as stored here, without the text conversion used for the
                ' article group tables.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)
        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDAppProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM vgAppProduktgruppe"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' One INSERT per group is sent.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()

    End Sub

    ''' <summary>
    ''' Copies vgProduktgruppe. The new layout adds IDBaumArt, SortierungArtikelgruppen,
    ''' NurArtikelgruppen and Stichtag. Every copied group gets IDBaumArt 1,
    ''' SortierungArtikelgruppen 0 and False for both flags.
    ''' </summary>
    Private Sub MakeProduktgruppe()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, CD, Intern, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM vgProduktgruppe"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every product group row from the old file.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, IDBaumArt, CD, Intern, SortierungArtikelgruppen, NurArtikelgruppen, Stichtag, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL = strSQL & " FROM vgProduktgruppe"
            ' The filter on IDProduktgruppe returns the target layout with the four new columns.
            strSQL = strSQL & " WHERE  IDProduktgruppe IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' Values from the old row go over by name, and none of them influences the four
                ' new columns.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            ' These four values are the same for every group.
            rowZieldaten.Item("IDBaumArt") = 1
            rowZieldaten.Item("SortierungArtikelgruppen") = 0
            rowZieldaten.Item("NurArtikelgruppen") = False
            rowZieldaten.Item("Stichtag") = False

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)
        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, IDBaumArt, CD, Intern, SortierungArtikelgruppen, NurArtikelgruppen, Stichtag, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM vgProduktgruppe"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' One INSERT per group is sent with the fixed defaults.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()


    End Sub

    ''' <summary>
    ''' Copies vgSoftwareClient, a two-column table of id and Version, unchanged.
    ''' </summary>
    Private Sub MakeSoftwareClient()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDSoftwareClient, Version"
            strSQL = strSQL & " FROM vgSoftwareClient"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every row of the old table.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDSoftwareClient, Version"
            strSQL = strSQL & " FROM vgSoftwareClient"
            ' The filter on IDSoftwareClient returns the two-column target layout.
            strSQL = strSQL & " WHERE  IDSoftwareClient IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' Version is copied as stored, without any parsing or comparison.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)
        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDSoftwareClient, Version"
        strSQL = strSQL & " FROM vgSoftwareClient"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' One INSERT per row is sent.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()
    End Sub

    ''' <summary>
    ''' Copies vgSoftwareServer, the counterpart of vgSoftwareClient, with the same two columns and
    ''' no defaults. It is the last step in the sequence.
    ''' </summary>
    Private Sub MakeSoftwareServer()
        Dim strSQL As String
        Dim myBuilder As System.Data.OleDb.OleDbCommandBuilder
        Dim myCommand As System.Data.OleDb.OleDbCommand
        Dim myAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim mycol As DataColumn

        Dim tabAusgangsdaten As System.Data.DataTable
        Dim tabZieldaten As System.Data.DataTable
        Dim rowAusgangsdaten As DataRow
        Dim rowZieldaten As DataRow

        tabAusgangsdaten = New System.Data.DataTable
        tabZieldaten = New System.Data.DataTable

        Try
            'RENBEDOR02 Setting lesen
            strSQL = "SELECT IDSoftwareServer, Version"
            strSQL = strSQL & " FROM vgSoftwareServer"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR02)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            ' This loads every row of the old table.
            myAdapter.Fill(tabAusgangsdaten)

            myAdapter.Dispose()
            myCommand.Dispose()

            'RENBEDOR03 Setting lesen
            strSQL = "SELECT IDSoftwareServer, Version"
            strSQL = strSQL & " FROM vgSoftwareServer"
            ' The filter on IDSoftwareServer returns the target layout.
            strSQL = strSQL & " WHERE  IDSoftwareServer IS NULL"

            myCommand = New System.Data.OleDb.OleDbCommand(strSQL, myConnRENBEDOR03)
            myAdapter = New System.Data.OleDb.OleDbDataAdapter(myCommand)
            myAdapter.Fill(tabZieldaten)

            myAdapter.Dispose()
            myCommand.Dispose()

        Catch expException As Exception
            MsgBox(expException.Message, MsgBoxStyle.Critical, "RENBEDOR Reader")
        Finally

        End Try

        'Echte ZielTabelle umstricken
        For Each rowAusgangsdaten In tabAusgangsdaten.Rows
            rowZieldaten = tabZieldaten.NewRow
            rowZieldaten.BeginEdit()

            For Each mycol In tabAusgangsdaten.Columns
                ' Both columns go over unchanged.
                rowZieldaten(mycol.ColumnName) = rowAusgangsdaten(mycol.ColumnName)
            Next

            rowZieldaten.EndEdit()
            tabZieldaten.Rows.Add(rowZieldaten)
        Next


        ' neue Einstellungen übertagen
        strSQL = "SELECT IDSoftwareServer, Version"
        strSQL = strSQL & " FROM vgSoftwareServer"

        myAdapter = New System.Data.OleDb.OleDbDataAdapter(strSQL, myConnRENBEDOR03)
        myBuilder = New System.Data.OleDb.OleDbCommandBuilder(myAdapter)
        myAdapter.InsertCommand = myBuilder.GetInsertCommand

        myAdapter.UpdateCommand = myBuilder.GetUpdateCommand
        ' After this insert returns, the public function closes both connections in its Finally
        ' and returns True.
        myAdapter.Update(tabZieldaten)
        tabZieldaten.AcceptChanges()

        myBuilder.Dispose()
        myAdapter.Dispose()

        tabAusgangsdaten.Dispose()
        tabZieldaten.Dispose()
    End Sub

End Module

' Loads a client update snapshot from the database into a DataSet supplied by the caller and can
' also record hashes of matching local files. GetUpdateClientDaten opens the module connection and
' points the shared dsUpdate at the caller's DataSet. It then runs the Write routines in a fixed
' order, and each one adds named tables and fills them through that single connection. Structure,
' version, article-group and CD production data are filtered by the product group id passed in,
' while product groups, news, links and the two RENBEDOR tables are loaded whole. After the
' connection is closed, MakeLocalMD5 can walk five of the filled tables and write a hash of each
' row's local file into the added md5FGDCheck column, showing its progress in a form.
Option Strict Off
Option Explicit On
Imports System.IO

Module modUpdateGetClientDaten
    ''' <summary>
    ''' Shared by every Write routine. GetUpdateClientDaten opens it at the start and closes it
    ''' after the last table is filled, so the Write routines only work when called in between.
    ''' </summary>
    Dim myConnData As OleDb.OleDbConnection
    ''' <summary>
    ''' Refers to the same DataSet object the caller passed in, so every table added here shows up
    ''' in the caller's DataSet. MakeLocalMD5 reads it after the connection has been closed.
    ''' </summary>
    Dim dsUpdate As DataSet

    ''' <summary>
    ''' Returns True once the load has run, even if some tables failed, because each Write routine
    ''' shows its own error and carries on. It returns False, the function's default, only when the
    ''' connection cannot be opened. With bolNurInhalt True the hash pass is skipped; otherwise the
    ''' global bolMakeMD5Lokal decides whether it runs.
    ''' </summary>
    Public Function GetUpdateClientDaten(ByRef dsClientDaten As DataSet, ByVal strIDProduktgruppe As String, ByVal bolNurInhalt As Boolean) As Boolean

        Try

            ' strConnectionRead is a module-level setting from elsewhere in the program, and a new
            ' connection object is created on every call.
            myConnData = New OleDb.OleDbConnection(strConnectionRead)
            myConnData.Open()

        Catch ex As Exception
            MsgBox(ex.Message)
            ' Leaves before dsUpdate is assigned, so the caller's DataSet is untouched and the
            ' result is False.
            Exit Function
        End Try

        ' Must come before the Write calls, which all add tables to dsUpdate. The caller's DataSet
        ' must not already hold any of the table names used below: DataTableCollection.Add throws
        ' on a duplicate name, and that table would then be reported in a message box and left
        ' unfilled.
        dsUpdate = dsClientDaten

        'Alle Produktgruppen
        WriteProduktgruppe()

        'News...
        WriteNews()

        'ArtikelLink..
        WriteLink()

        'Wenn CD: CD-Produktion...
        WriteCDProduktion(strIDProduktgruppe)

        'Struktur...
        WriteStruktur(strIDProduktgruppe)

        'Artikelgruppen...
        WriteArtikelgruppe(strIDProduktgruppe)

        'RENBEDOR Strasse...
        WriteAktuellStrasse()

        'RENBEDOR Schiene...
        WriteAktuellSchiene()

        ' Closed before hashing, which only reads the in-memory tables, so the connection is not
        ' held open during the possibly long file checks.
        myConnData.Close()
        myConnData.Dispose()

        ' Both conditions must hold, bolNurInhalt False and bolMakeMD5Lokal True; otherwise
        ' md5FGDCheck stays DBNull in every table that has it.
        If Not bolNurInhalt Then
            If bolMakeMD5Lokal Then
                MakeLocalMD5()
            End If
        End If

        GetUpdateClientDaten = True
    End Function

    ''' <summary>
    ''' Loads every product group, ordered by Bezeichnung and without a filter, so the client gets
    ''' the full list whatever id was passed to GetUpdateClientDaten.
    ''' </summary>
    Private Function WriteProduktgruppe() As String

        Dim strSQL As String
        Dim myCmd As OleDb.OleDbCommand
        Dim myCmdBuild As OleDb.OleDbCommandBuilder
        Dim daData As OleDb.OleDbDataAdapter


        strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, IDBaumArt, CD, Intern, SortierungArtikelgruppen, NurArtikelgruppen, Stichtag, nAktiv, Locked, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM vgProduktgruppe"
        strSQL = strSQL & " ORDER BY Bezeichnung"
        myCmd = New OleDb.OleDbCommand(strSQL, myConnData)

        Try
            ' The empty table is added first and Fill then fills it by name. If Add throws, daData
            ' is still Nothing, and the Finally block skips its Dispose.
            dsUpdate.Tables.Add("vgProduktgruppe")
            daData = New OleDb.OleDbDataAdapter(myCmd)
            daData.Fill(dsUpdate, "vgProduktgruppe")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs on success and on error. The check is needed because daData is Nothing when the
            ' failure came before the adapter was created. Only the command and adapter are
            ' disposed; the shared connection stays open for the next routine.
            If daData IsNot Nothing Then daData.Dispose()
            myCmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Loads all news rows without a filter; errors are shown as critical messages titled with the
    ''' program caption.
    ''' </summary>
    Private Function WriteNews() As String

        Dim strSQL As String
        Dim myCmd As OleDb.OleDbCommand
        Dim daData As OleDb.OleDbDataAdapter

        strSQL = "SELECT IDLizenzenNews, Bezeichnung, Inhalt, Bild, Von, Bis, Aenderung, AenderungVon"
        strSQL = strSQL & " FROM staLizenzenNews"

        myCmd = New OleDb.OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("staLizenzenNews")
            daData = New OleDb.OleDbDataAdapter(myCmd)

            daData.Fill(dsUpdate, "staLizenzenNews")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "KV Reader")

        Finally
            If daData IsNot Nothing Then daData.Dispose()
            myCmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Loads all article links without a filter, using the same add-then-fill pattern.
    ''' </summary>
    Private Function WriteLink() As String

        Dim strSQL As String
        Dim myCmd As OleDb.OleDbCommand
        Dim daData As OleDb.OleDbDataAdapter

        strSQL = "SELECT IDLink, Link, IDArtikel, Ausgabedatum, Aenderungsdatum, Ausserkraftdatum"
        strSQL = strSQL & " FROM vgArtikelLink"

        myCmd = New OleDb.OleDbCommand(strSQL, myConnData)

        Try
            dsUpdate.Tables.Add("vgArtikelLink")
            daData = New OleDb.OleDbDataAdapter(myCmd)

            daData.Fill(dsUpdate, "vgArtikelLink")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "KV Reader")

        Finally
            If daData IsNot Nothing Then daData.Dispose()
            myCmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' The only routine whose filter is optional. With a non-empty id it loads that group's CD
    ''' production rows; otherwise it loads every row. In Visual Basic, Nothing compares equal to an
    ''' empty string, so a Nothing id also loads all rows.
    ''' </summary>
    Private Function WriteCDProduktion(ByVal strIDProduktgruppe As String) As String

        Dim strSQL As String
        Dim myCmd As OleDb.OleDbCommand
        Dim myCmdBuild As OleDb.OleDbCommandBuilder
        Dim daData As OleDb.OleDbDataAdapter

        strSQL = "SELECT IDCDProduktion, IDProduktgruppe, Bezeichnung, InhaltLink, InhaltDatei, InhaltExt, Erstelldatum, LetztesStichdatum, Stichdatum, nAktiv"
        strSQL = strSQL & " FROM staCDProduktion"
        If strIDProduktgruppe <> "" Then
            strSQL = strSQL & " WHERE IDProduktgruppe = ?"
        End If

        myCmd = New OleDb.OleDbCommand(strSQL, myConnData)
        ' The parameter is added under the same condition as the WHERE clause, so the number of
        ' values matches the number of "?" markers. OleDb binds parameters by position and ignores
        ' the name given here.
        If strIDProduktgruppe <> "" Then
            myCmd.Parameters.AddWithValue("?", strIDProduktgruppe)
        End If
        Try
            dsUpdate.Tables.Add("staCDProduktion")
            daData = New OleDb.OleDbDataAdapter(myCmd)

            daData.Fill(dsUpdate, "staCDProduktion")

            ' MakeLocalMD5 does not visit staCDProduktion, so this column stays DBNull for every
            ' row of this table.
            dsUpdate.Tables("staCDProduktion").Columns.Add("md5FGDCheck", Type.GetType("System.String"))


        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If daData IsNot Nothing Then daData.Dispose()
            myCmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Loads the structure rows, their exceptions, the product versions and the version articles
    ''' for one product group in four separate queries on the shared connection. Versions and
    ''' version articles are selected through joins to staProduktgruppenstruktur and are filtered on
    ''' its IDProduktgruppe.
    ''' </summary>
    Private Function WriteStruktur(ByVal strIDProduktgruppe As String) As String

        Dim strSQL As String
        Dim myCmd As OleDb.OleDbCommand
        Dim myCmdBuild As OleDb.OleDbCommandBuilder
        Dim daData As OleDb.OleDbDataAdapter

        strSQL = "SELECT IDProduktgruppenStruktur, IDProduktgruppenStrukturParent, IDProduktgruppe, KK, UU, RR, NUMMER, NUMMERAlt, IDArt, Titel, GBTitel, Ausgabedatum, Ausserkraftdatum, Umbruch, nAnzeigen, nAktiv, Sortierung"
        strSQL = strSQL & " FROM staProduktgruppenstruktur"
        strSQL = strSQL & " WHERE IDProduktgruppe = ?"

        myCmd = New OleDb.OleDbCommand(strSQL, myConnData)
        ' If(strIDProduktgruppe, "") passes an empty string in place of Nothing, so the parameter
        ' always carries a string value. Unlike in WriteCDProduktion, the WHERE clause is never
        ' dropped here.
        myCmd.Parameters.AddWithValue("?", If(strIDProduktgruppe, ""))
        Try
            dsUpdate.Tables.Add("staProduktgruppenstruktur")
            daData = New OleDb.OleDbDataAdapter(myCmd)

            daData.Fill(dsUpdate, "staProduktgruppenstruktur")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If daData IsNot Nothing Then daData.Dispose()
            myCmd.Dispose()
        End Try


        ' The exceptions table is filtered by the same id in a separate round trip. myCmd and
        ' daData are reassigned after the previous Finally disposed them.
        strSQL = "SELECT IDProduktgruppenStrukturAusnahmen, IDProduktgruppenStruktur, IDProduktgruppe, KK, UU, RR, NUMMER, IDArt, Titel, BeschreibungRTF, Ausgabedatum, Aenderungsdatum, ErsetztAm, Ausserkraftdatum, nAnzeigen, nAktiv"
        strSQL = strSQL & " FROM staProduktgruppenstrukturAusnahmen"
        strSQL = strSQL & " WHERE IDProduktgruppe = ?"

        myCmd = New OleDb.OleDbCommand(strSQL, myConnData)
        myCmd.Parameters.AddWithValue("?", If(strIDProduktgruppe, ""))
        Try
            dsUpdate.Tables.Add("staProduktgruppenstrukturAusnahmen")
            daData = New OleDb.OleDbDataAdapter(myCmd)

            daData.Fill(dsUpdate, "staProduktgruppenstrukturAusnahmen")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If daData IsNot Nothing Then daData.Dispose()
            myCmd.Dispose()
        End Try


        ' Because of the inner join, a version is loaded only when its structure row exists and
        ' belongs to the requested product group.
        strSQL = "SELECT staProduktVersionen.IDProduktVersion, staProduktVersionen.IDProduktgruppenStruktur, staProduktVersionen.Titel, staProduktVersionen.GBTitel, staProduktVersionen.Versionsnummer, staProduktVersionen.NummerAlt, staProduktVersionen.Ausgabedatum, staProduktVersionen.Aenderungsdatum, staProduktVersionen.AenderungsdatumIntern, staProduktVersionen.ErsetztAm, staProduktVersionen.IDErsetztDurch, staProduktVersionen.Ausserkraftdatum, staProduktVersionen.Ausserkraftzahl, staProduktVersionen.Notifikationsnummer, staProduktVersionen.Verbindlich, staProduktVersionen.Verbindlichdatum, staProduktVersionen.Verbindlichzahl, staProduktVersionen.DateiLink, staProduktVersionen.DateiDatei, staProduktVersionen.DateiExt, staProduktVersionen.md5FGD, staProduktVersionen.StartSeite, staProduktVersionen.NullSeite, staProduktVersionen.PDFSeiten, staProduktVersionen.DateiDatum, staProduktVersionen.vorhanden, staProduktVersionen.gechecked, staProduktVersionen.nAktiv"
        strSQL = strSQL & " FROM staProduktVersionen INNER JOIN staProduktgruppenstruktur ON staProduktVersionen.IDProduktgruppenStruktur = staProduktgruppenstruktur.IDProduktgruppenStruktur"
        strSQL = strSQL & " WHERE staProduktgruppenstruktur.IDProduktgruppe = ?"

        myCmd = New OleDb.OleDbCommand(strSQL, myConnData)
        myCmd.Parameters.AddWithValue("?", If(strIDProduktgruppe, ""))
        Try
            dsUpdate.Tables.Add("staProduktVersionen")
            daData = New OleDb.OleDbDataAdapter(myCmd)

            ' If Fill throws, the md5FGDCheck column below is never added. MakeLocalMD5 would then
            ' fail on the first row of this table it tries to mark, which ends all of its
            ' remaining checks.
            daData.Fill(dsUpdate, "staProduktVersionen")

            ' Holds the hash of the local file named in DateiDatei once MakeLocalMD5 has run.
            dsUpdate.Tables("staProduktVersionen").Columns.Add("md5FGDCheck", Type.GetType("System.String"))


        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If daData IsNot Nothing Then daData.Dispose()
            myCmd.Dispose()
        End Try

        ' Two joins, grouped in parentheses, link each version article to its version and that
        ' version to its structure row, whose IDProduktgruppe carries the filter. An article is
        ' loaded only when both links exist.
        strSQL = "SELECT staProduktVersionenArtikel.IDProduktArtikel, staProduktVersionenArtikel.IDProduktVersion, staProduktVersionenArtikel.IDArtikel, staProduktVersionenArtikel.Sortierung, staProduktVersionenArtikel.ArtikelLink, staProduktVersionenArtikel.ArtikelDatei, staProduktVersionenArtikel.ArtikelExt, staProduktVersionenArtikel.md5FGD, staProduktVersionenArtikel.StartSeite, staProduktVersionenArtikel.NullSeite, staProduktVersionenArtikel.PDFSeiten, staProduktVersionenArtikel.Ausgabedatum, staProduktVersionenArtikel.AenderungsdatumIntern, staProduktVersionenArtikel.Ausserkraftdatum"
        strSQL = strSQL & " FROM (staProduktVersionenArtikel INNER JOIN staProduktVersionen ON staProduktVersionenArtikel.IDProduktVersion = staProduktVersionen.IDProduktVersion) INNER JOIN staProduktgruppenstruktur ON staProduktVersionen.IDProduktgruppenStruktur = staProduktgruppenstruktur.IDProduktgruppenStruktur"
        strSQL = strSQL & " WHERE staProduktgruppenstruktur.IDProduktgruppe = ?"

        myCmd = New OleDb.OleDbCommand(strSQL, myConnData)
        myCmd.Parameters.AddWithValue("?", If(strIDProduktgruppe, ""))
        Try
            dsUpdate.Tables.Add("staProduktVersionenArtikel")
            daData = New OleDb.OleDbDataAdapter(myCmd)

            daData.Fill(dsUpdate, "staProduktVersionenArtikel")

            ' MakeLocalMD5 fills this column from ArtikelDatei, not from DateiDatei as it does for
            ' versions.
            dsUpdate.Tables("staProduktVersionenArtikel").Columns.Add("md5FGDCheck", Type.GetType("System.String"))


        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If daData IsNot Nothing Then daData.Dispose()
            myCmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Loads the article groups whose IDArtikelgruppeParent equals the passed id, then the articles
    ''' of exactly those groups. The id is matched against the parent column, not IDProduktgruppe,
    ''' so only direct children of that id are selected; groups one level further down, and their
    ''' articles, are not included by these queries.
    ''' </summary>
    Private Function WriteArtikelgruppe(ByVal strIDProduktgruppe As String) As String

        Dim strSQL As String
        Dim myCmd As OleDb.OleDbCommand
        Dim myCmdBuild As OleDb.OleDbCommandBuilder
        Dim daData As OleDb.OleDbDataAdapter

        strSQL = "SELECT IDArtikelgruppe, IDArtikelgruppeParent, IDProduktgruppe, Bezeichnung, Langtext, CD, OrdnungDESC, Sortierung, nAktiv"
        strSQL = strSQL & " FROM staProduktgruppenArtikelgruppen"
        strSQL = strSQL & " WHERE IDArtikelgruppeParent = ?"

        myCmd = New OleDb.OleDbCommand(strSQL, myConnData)
        myCmd.Parameters.AddWithValue("?", If(strIDProduktgruppe, ""))
        Try
            dsUpdate.Tables.Add("staProduktgruppenArtikelgruppen")
            daData = New OleDb.OleDbDataAdapter(myCmd)

            daData.Fill(dsUpdate, "staProduktgruppenArtikelgruppen")

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If daData IsNot Nothing Then daData.Dispose()
            myCmd.Dispose()
        End Try

        strSQL = "SELECT staProduktgruppenArtikelgruppenArtikel.IDArtikelArtikelgruppen, staProduktgruppenArtikelgruppenArtikel.IDArtikel, staProduktgruppenArtikelgruppenArtikel.IDArtikelgruppe, staProduktgruppenArtikelgruppenArtikel.Sortierung, staProduktgruppenArtikelgruppenArtikel.Bezeichnung, staProduktgruppenArtikelgruppenArtikel.BezeichnungGB, staProduktgruppenArtikelgruppenArtikel.ArtikelLink, staProduktgruppenArtikelgruppenArtikel.ArtikelDatei, staProduktgruppenArtikelgruppenArtikel.ArtikelExt, staProduktgruppenArtikelgruppenArtikel.md5FGD, staProduktgruppenArtikelgruppenArtikel.StartSeite, staProduktgruppenArtikelgruppenArtikel.NullSeite, staProduktgruppenArtikelgruppenArtikel.PDFSeiten, staProduktgruppenArtikelgruppenArtikel.Erstelldatum, staProduktgruppenArtikelgruppenArtikel.Ausgabedatum, staProduktgruppenArtikelgruppenArtikel.AenderungsdatumIntern, staProduktgruppenArtikelgruppenArtikel.Ausserkraftdatum, staProduktgruppenArtikelgruppenArtikel.Ausserkraftzahl, staProduktgruppenArtikelgruppenArtikel.Notifikationsnummer, staProduktgruppenArtikelgruppenArtikel.Verbindlich, staProduktgruppenArtikelgruppenArtikel.Verbindlichzahl, staProduktgruppenArtikelgruppenArtikel.Vergriffen, staProduktgruppenArtikelgruppenArtikel.Ersetzt, staProduktgruppenArtikelgruppenArtikel.ErsetztDurch, staProduktgruppenArtikelgruppenArtikel.vorhanden, staProduktgruppenArtikelgruppenArtikel.gechecked, staProduktgruppenArtikelgruppenArtikel.nAktiv"
        ' The inner join limits the articles to groups matching the same parent filter as the
        ' first query, so both tables describe the same set of groups.
        strSQL = strSQL & " FROM staProduktgruppenArtikelgruppenArtikel INNER JOIN staProduktgruppenArtikelgruppen ON staProduktgruppenArtikelgruppenArtikel.IDArtikelgruppe = staProduktgruppenArtikelgruppen.IDArtikelgruppe"
        strSQL = strSQL & " WHERE staProduktgruppenArtikelgruppen.IDArtikelgruppeParent = ?"

        myCmd = New OleDb.OleDbCommand(strSQL, myConnData)
        myCmd.Parameters.AddWithValue("?", If(strIDProduktgruppe, ""))
        Try
            dsUpdate.Tables.Add("staProduktgruppenArtikelgruppenArtikel")
            daData = New OleDb.OleDbDataAdapter(myCmd)

            daData.Fill(dsUpdate, "staProduktgruppenArtikelgruppenArtikel")

            ' Only rows whose ArtikelExt is exactly pdf or fgp get a value in this column from
            ' MakeLocalMD5; all other rows keep DBNull.
            dsUpdate.Tables("staProduktgruppenArtikelgruppenArtikel").Columns.Add("md5FGDCheck", Type.GetType("System.String"))


        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If daData IsNot Nothing Then daData.Dispose()
            myCmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Loads the whole RENBEDOR street table without a filter. Its column list matches the rail
    ''' table in WriteAktuellSchiene, and both get an md5FGDCheck column for the hash pass.
    ''' </summary>
    Private Function WriteAktuellStrasse() As String

        Dim strSQL As String
        Dim myCmd As OleDb.OleDbCommand
        Dim myCmdBuild As OleDb.OleDbCommandBuilder
        Dim daData As OleDb.OleDbDataAdapter

        strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, vorhanden, gechecked, nAktiv"
        strSQL = strSQL & " FROM pubRENBEDORAktuellStrasse"

        myCmd = New OleDb.OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("pubRENBEDORAktuellStrasse")
            daData = New OleDb.OleDbDataAdapter(myCmd)

            daData.Fill(dsUpdate, "pubRENBEDORAktuellStrasse")

            dsUpdate.Tables("pubRENBEDORAktuellStrasse").Columns.Add("md5FGDCheck", Type.GetType("System.String"))

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If daData IsNot Nothing Then daData.Dispose()
            myCmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Same load as WriteAktuellStrasse, run against pubRENBEDORAktuellSchiene and likewise
    ''' unfiltered.
    ''' </summary>
    Private Function WriteAktuellSchiene() As String

        Dim strSQL As String
        Dim myCmd As OleDb.OleDbCommand
        Dim myCmdBuild As OleDb.OleDbCommandBuilder
        Dim daData As OleDb.OleDbDataAdapter

        Dim dtInhalt As DataTable = New DataTable
        Dim dtKopfId As DataTable = New DataTable
        Dim dtUpdate As DataTable = New DataTable

        Dim dc As DataColumn
        Dim drFound As DataRow
        Dim drUpd As DataRow
        Dim drKopf As DataRow

        strSQL = "SELECT IDArtikel, IDArtikelgruppe, Sortierung, Bezeichnung, BezeichnungGB, ArtikelLink, ArtikelDatei, ArtikelExt, md5FGD, StartSeite, NullSeite, PDFSeiten, Ausgabedatum, AenderungsdatumIntern, Ausserkraftdatum, vorhanden, gechecked, nAktiv"
        strSQL = strSQL & " FROM pubRENBEDORAktuellSchiene"

        myCmd = New OleDb.OleDbCommand(strSQL, myConnData)
        Try
            dsUpdate.Tables.Add("pubRENBEDORAktuellSchiene")
            daData = New OleDb.OleDbDataAdapter(myCmd)

            daData.Fill(dsUpdate, "pubRENBEDORAktuellSchiene")

            dsUpdate.Tables("pubRENBEDORAktuellSchiene").Columns.Add("md5FGDCheck", Type.GetType("System.String"))

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If daData IsNot Nothing Then daData.Dispose()
            myCmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Runs five passes in order: versions, version articles, group articles, street, rail. For
    ''' each row a pass builds the path strSYSDBPfad &amp; "\" &amp; file name and stores
    ''' MD5FileHash of that path in md5FGDCheck when the file exists. It stores an empty string when
    ''' the name is DBNull or empty or the file is missing. It requires WriteStruktur,
    ''' WriteArtikelgruppe and both RENBEDOR routines to have added their tables and md5FGDCheck
    ''' columns.
    ''' </summary>
    Private Sub MakeLocalMD5()
        Dim dr As DataRow
        Dim lCountAll As Long = 0
        Dim lCountProzess As Long = 0
        Dim pbForm As frmMD5Fortschritt = New frmMD5Fortschritt
        Dim strDateinameMD5 As String
        Dim strDateiname As String

        Try
            pbForm.TopMost = True
            ' TopMost keeps the progress window above other windows. Show is modeless, so the
            ' loops keep running on this thread and rely on Application.DoEvents to repaint the
            ' form.
            pbForm.Show()

            'Produktversionen....
            lCountAll = dsUpdate.Tables("staProduktVersionen").Rows.Count
            pbForm.pgbDetail.Text = "0 von " & CStr(lCountAll) & " Dateien überprüft"
            lCountProzess = 0
            pbForm.pgbDetail.Value = 0
            ' Maximum is set per table from its row count, so Value reaches it exactly on the last
            ' row. With 4 rows the bar steps 1, 2, 3, 4 and the text ends at "4 von 4 Dateien
            ' überprüft"; with 0 rows the loop is skipped and the bar stays at 0. The Long values
            ' are converted implicitly under Option Strict Off.
            pbForm.pgbDetail.Maximum = lCountAll
            pbForm.pgbDetail.Refresh()
            pbForm.lblNachrichten.Text = "Produktversionen - Lokale Dateien werden überprüft"
            pbForm.lblNachrichten.Refresh()

            For Each dr In dsUpdate.Tables("staProduktVersionen").Rows
                lCountProzess = lCountProzess + 1
                strDateinameMD5 = ""
                strDateiname = ""
                ' Versions take their file name from DateiDatei; all other tables use ArtikelDatei.
                If Not IsDBNull(dr.Item("DateiDatei")) Then
                    strDateiname = dr.Item("DateiDatei")
                End If
                ' The new column value is held as a proposed value until EndEdit commits it to the
                ' row.
                dr.BeginEdit()
                If strDateiname <> "" Then
                    ' For example, with strSYSDBPfad "X" and DateiDatei "v1.pdf" the file checked
                    ' is "X\v1.pdf". The empty string written in the other branches marks rows
                    ' that were checked but had no local file, unlike DBNull, which means the row
                    ' was never checked.
                    If File.Exists(strSYSDBPfad & "\" & strDateiname) Then
                        strDateinameMD5 = MD5FileHash(strSYSDBPfad & "\" & strDateiname)
                        dr.Item("md5FGDCheck") = strDateinameMD5
                    Else
                        dr.Item("md5FGDCheck") = ""
                    End If
                Else
                    dr.Item("md5FGDCheck") = ""
                End If
                dr.EndEdit()
                pbForm.pgbDetail.Text = CStr(lCountProzess) & " von " & CStr(lCountAll) & " Dateien überprüft"
                pbForm.pgbDetail.Value = lCountProzess
                pbForm.pgbDetail.Refresh()
                ' DoEvents handles pending window messages so the form repaints and responds while
                ' hashing runs on the UI thread.
                Application.DoEvents()
            Next
            ' AcceptChanges marks the rows Unchanged again, so the added hashes are not treated as
            ' pending modifications by any later check for changes in the DataSet.
            dsUpdate.Tables("staProduktVersionen").AcceptChanges()


            'PV Artikel...
            lCountAll = dsUpdate.Tables("staProduktVersionenArtikel").Rows.Count
            pbForm.pgbDetail.Text = "0 von " & CStr(lCountAll) & " Dateien überprüft"
            lCountProzess = 0
            pbForm.pgbDetail.Value = 0
            pbForm.pgbDetail.Maximum = lCountAll
            pbForm.pgbDetail.Refresh()
            pbForm.lblNachrichten.Text = "PV - Artikel - Lokale Dateien werden überprüft"
            pbForm.lblNachrichten.Refresh()

            ' Same pass for the version articles, reading the file name from ArtikelDatei.
            For Each dr In dsUpdate.Tables("staProduktVersionenArtikel").Rows
                lCountProzess = lCountProzess + 1
                strDateinameMD5 = ""
                strDateiname = ""
                If Not IsDBNull(dr.Item("ArtikelDatei")) Then
                    strDateiname = dr.Item("ArtikelDatei")
                End If
                dr.BeginEdit()
                If strDateiname <> "" Then
                    If File.Exists(strSYSDBPfad & "\" & strDateiname) Then
                        strDateinameMD5 = MD5FileHash(strSYSDBPfad & "\" & strDateiname)
                        dr.Item("md5FGDCheck") = strDateinameMD5
                    Else
                        dr.Item("md5FGDCheck") = ""
                    End If
                Else
                    dr.Item("md5FGDCheck") = ""
                End If
                dr.EndEdit()
                pbForm.pgbDetail.Text = CStr(lCountProzess) & " von " & CStr(lCountAll) & " Dateien überprüft"
                pbForm.pgbDetail.Value = lCountProzess
                pbForm.pgbDetail.Refresh()
                Application.DoEvents()
            Next
            dsUpdate.Tables("staProduktVersionenArtikel").AcceptChanges()

            'PG AG Artikel...
            lCountAll = dsUpdate.Tables("staProduktgruppenArtikelgruppenArtikel").Rows.Count
            pbForm.pgbDetail.Text = "0 von " & CStr(lCountAll) & " Dateien überprüft"
            lCountProzess = 0
            pbForm.pgbDetail.Value = 0
            pbForm.pgbDetail.Maximum = lCountAll
            pbForm.pgbDetail.Refresh()
            pbForm.lblNachrichten.Text = "PG - AG - Artikel - Lokale Dateien werden überprüft"
            pbForm.lblNachrichten.Refresh()

            For Each dr In dsUpdate.Tables("staProduktgruppenArtikelgruppenArtikel").Rows
                lCountProzess = lCountProzess + 1
                strDateinameMD5 = ""
                strDateiname = ""
                If Not IsDBNull(dr.Item("ArtikelDatei")) Then
                    strDateiname = dr.Item("ArtikelDatei")
                End If
                'Irgendwie scheinen nicht alle PDF...
                If dr.Item("ArtikelExt").ToString = "pdf" Or dr.Item("ArtikelExt").ToString = "fgp" Then
                    dr.BeginEdit()
                    If strDateiname <> "" Then
                        If File.Exists(strSYSDBPfad & "\" & strDateiname) Then
                            strDateinameMD5 = MD5FileHash(strSYSDBPfad & "\" & strDateiname)
                            dr.Item("md5FGDCheck") = strDateinameMD5
                        Else
                            dr.Item("md5FGDCheck") = ""
                        End If
                    Else
                        dr.Item("md5FGDCheck") = ""
                    End If
                    dr.EndEdit()
                End If
                pbForm.pgbDetail.Text = CStr(lCountProzess) & " von " & CStr(lCountAll) & " Dateien überprüft"
                pbForm.pgbDetail.Value = lCountProzess
                pbForm.pgbDetail.Refresh()
                Application.DoEvents()
            Next
            dsUpdate.Tables("staProduktgruppenArtikelgruppenArtikel").AcceptChanges()

            'RENBEDOR Aktuell Straße
            lCountAll = dsUpdate.Tables("pubRENBEDORAktuellStrasse").Rows.Count
            pbForm.pgbDetail.Text = "0 von " & CStr(lCountAll) & " Dateien überprüft"
            lCountProzess = 0
            pbForm.pgbDetail.Value = 0
            pbForm.pgbDetail.Maximum = lCountAll
            pbForm.pgbDetail.Refresh()
            pbForm.lblNachrichten.Text = "RENBEDOR Aktuell Straße - Lokale Dateien werden überprüft"
            pbForm.lblNachrichten.Refresh()

            ' The street and rail passes repeat the version-article logic without an extension
            ' filter, so every row gets either a hash or an empty string.
            For Each dr In dsUpdate.Tables("pubRENBEDORAktuellStrasse").Rows
                lCountProzess = lCountProzess + 1
                strDateinameMD5 = ""
                strDateiname = ""
                If Not IsDBNull(dr.Item("ArtikelDatei")) Then
                    strDateiname = dr.Item("ArtikelDatei")
                End If
                dr.BeginEdit()
                If strDateiname <> "" Then
                    If File.Exists(strSYSDBPfad & "\" & strDateiname) Then
                        strDateinameMD5 = MD5FileHash(strSYSDBPfad & "\" & strDateiname)
                        dr.Item("md5FGDCheck") = strDateinameMD5
                    Else
                        dr.Item("md5FGDCheck") = ""
                    End If
                Else
                    dr.Item("md5FGDCheck") = ""
                End If
                dr.EndEdit()
                pbForm.pgbDetail.Text = CStr(lCountProzess) & " von " & CStr(lCountAll) & " Dateien überprüft"
                pbForm.pgbDetail.Value = lCountProzess
                pbForm.pgbDetail.Refresh()
                Application.DoEvents()
            Next
            dsUpdate.Tables("pubRENBEDORAktuellStrasse").AcceptChanges()


            'RENBEDOR Aktuell Schiene
            lCountAll = dsUpdate.Tables("pubRENBEDORAktuellSchiene").Rows.Count
            pbForm.pgbDetail.Text = "0 von " & CStr(lCountAll) & " Dateien überprüft"
            lCountProzess = 0
            pbForm.pgbDetail.Value = 0
            pbForm.pgbDetail.Maximum = lCountAll
            pbForm.pgbDetail.Refresh()
            pbForm.lblNachrichten.Text = "RENBEDOR Aktuell Schiene - Lokale Dateien werden überprüft"
            pbForm.lblNachrichten.Refresh()

            For Each dr In dsUpdate.Tables("pubRENBEDORAktuellSchiene").Rows
                lCountProzess = lCountProzess + 1
                strDateinameMD5 = ""
                strDateiname = ""
                If Not IsDBNull(dr.Item("ArtikelDatei")) Then
                    strDateiname = dr.Item("ArtikelDatei")
                End If
                dr.BeginEdit()
                If strDateiname <> "" Then
                    If File.Exists(strSYSDBPfad & "\" & strDateiname) Then
                        strDateinameMD5 = MD5FileHash(strSYSDBPfad & "\" & strDateiname)
                        dr.Item("md5FGDCheck") = strDateinameMD5
                    Else
                        dr.Item("md5FGDCheck") = ""
                    End If
                Else
                    dr.Item("md5FGDCheck") = ""
                End If
                dr.EndEdit()
                pbForm.pgbDetail.Text = CStr(lCountProzess) & " von " & CStr(lCountAll) & " Dateien überprüft"
                pbForm.pgbDetail.Value = lCountProzess
                pbForm.pgbDetail.Refresh()
                Application.DoEvents()
            Next
            dsUpdate.Tables("pubRENBEDORAktuellSchiene").AcceptChanges()

        Catch ex As Exception
            ' Tables already finished keep their hashes in the Unchanged state. In the table being
            ' worked on when the error occurred, the rows done so far keep their values but are
            ' not accepted, so those rows stay marked as modified.
            MsgBox(ex.Message)
        End Try

        ' The window is closed after the Try, so it also closes when the checks stop on an error.
        ' The Catch shows the error and ends the remaining checks, and tables not yet reached keep
        ' md5FGDCheck as DBNull.
        pbForm.Close()
        pbForm.Dispose()

    End Sub

End Module

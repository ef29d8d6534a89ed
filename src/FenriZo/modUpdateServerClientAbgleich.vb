Option Strict Off
Option Explicit On

''' <summary>
''' Compares the server's content tables with the local ones of RENBEDOR3.fgd, the way
''' MakeWBServerClientAbgleich does for the dictionary. Rows are matched by the table's key: a
''' server row missing locally is new, a row with a differing column is changed and takes the
''' server's values, and a local row the server no longer sends is to be deleted. Only the
''' flagged rows are handed on to the write.
''' </summary>
Module modUpdateServerClientAbgleich

    ''' <summary>
    ''' The tables of GetUpdateClientDaten with their key columns. The server answers them under
    ''' the same names and with the same columns.
    ''' </summary>
    Private ReadOnly arrTabellen(,) As String = { _
        {"vgProduktgruppe", "IDProduktgruppe"}, _
        {"staLizenzenNews", "IDLizenzenNews"}, _
        {"vgArtikelLink", "IDLink"}, _
        {"staCDProduktion", "IDCDProduktion"}, _
        {"staProduktgruppenstruktur", "IDProduktgruppenStruktur"}, _
        {"staProduktgruppenstrukturAusnahmen", "IDProduktgruppenStrukturAusnahmen"}, _
        {"staProduktVersionen", "IDProduktVersion"}, _
        {"staProduktVersionenArtikel", "IDProduktArtikel"}, _
        {"staProduktgruppenArtikelgruppen", "IDArtikelgruppe"}, _
        {"staProduktgruppenArtikelgruppenArtikel", "IDArtikelArtikelgruppen"}, _
        {"pubRENBEDORAktuellStrasse", "IDArtikel"}, _
        {"pubRENBEDORAktuellSchiene", "IDArtikel"}}

    ''' <summary>
    ''' The tables of GetUpdateAppClientDaten. vgArtikelLink holds the rows of vgAppArtikelLink.
    ''' </summary>
    Private ReadOnly arrAppTabellen(,) As String = { _
        {"staAppLizenzenArtikel", "IDAppLizenzenArtikel"}, _
        {"staLizenzenNews", "IDLizenzenNews"}, _
        {"vgArtikelLink", "IDLink"}, _
        {"staAppArtikel", "IDArtikel"}, _
        {"staAppArtikelArtikelgruppen", "IDArtikelArtikelgruppen"}, _
        {"staAppProdukt", "IDAppProdukt"}, _
        {"staAppProduktArtikel", "IDAppProduktArtikel"}, _
        {"staAppProduktVersionen", "IDAppProduktVersion"}, _
        {"staAppProduktVersionenArtikel", "IDAppProduktVersionArtikel"}, _
        {"pubRENBEDORAktuellStrasse", "IDArtikel"}, _
        {"pubRENBEDORAktuellSchiene", "IDArtikel"}}

    ''' <summary>
    ''' Compares the product group's content. The server sends the group's complete rows as
    ''' published up to datStichdatum, so the dates play no further part here. With bolNurInhalt
    ''' the local files are not hashed.
    ''' </summary>
    Public Function MakeServerClientAbgleich(ByRef dsClientUp As DataSet, _
                                        ByRef dsServer As DataSet, _
                                        ByVal strIDProduktgruppe As String, _
                                        ByVal datStichdatum As Date, _
                                        ByVal datLetztesStichdatum As Date, _
                                        ByVal bolNurInhalt As Boolean) As String

        Dim dsClient As New DataSet

        GetUpdateClientDaten(dsClient, strIDProduktgruppe, bolNurInhalt)

        MakeServerClientAbgleich = MakeAbgleich(dsClientUp, dsServer, dsClient, arrTabellen)

    End Function

    ''' <summary>
    ''' Compares the content of the single-user licences.
    ''' </summary>
    Public Function MakeAppServerClientAbgleich(ByRef dsClientUp As DataSet, _
                                        ByRef dsServer As DataSet) As String

        Dim dsClient As New DataSet

        GetUpdateAppClientDaten(dsClient)

        MakeAppServerClientAbgleich = MakeAbgleich(dsClientUp, dsServer, dsClient, arrAppTabellen)

    End Function

    ''' <summary>
    ''' Returns "YES" with dsClientUp replaced by the flagged rows of every table (schema, key and
    ''' flag columns included), or "NO" when the local data cannot be loaded or nothing differs.
    ''' </summary>
    Private Function MakeAbgleich(ByRef dsClientUp As DataSet, ByRef dsServer As DataSet, ByVal dsClient As DataSet, ByVal arrListe(,) As String) As String

        Dim intTabelle As Integer
        Dim dtClient As DataTable
        Dim myDataColumn As DataColumn
        Dim myDataRow As DataRow
        Dim strFlag As String
        Dim bolAnyChange As Boolean = False

        MakeAbgleich = "NO"

        ' The loaders return no value. When the database cannot be opened they add no table.
        If dsClient.Tables.Count = 0 Then
            dsClient.Dispose()
            Exit Function
        End If

        For intTabelle = 0 To arrListe.GetUpperBound(0)
            dtClient = dsClient.Tables(arrListe(intTabelle, 0))
            dtClient.PrimaryKey = New DataColumn() {dtClient.Columns(arrListe(intTabelle, 1))}

            ' The flag columns are not in the queries. The default value reaches the rows
            ' already loaded, so every flag starts as False.
            For Each strFlag In New String() {"upAenderung", "upNeu", "upDownload", "upDelete"}
                myDataColumn = New DataColumn(strFlag, Type.GetType("System.Boolean"))
                myDataColumn.DefaultValue = False
                dtClient.Columns.Add(myDataColumn)
            Next

            ' A table the server did not send stays as it is: nothing new, nothing deleted.
            If dsServer.Tables.Contains(arrListe(intTabelle, 0)) Then
                If MakeDetailVergleich(dsServer.Tables(arrListe(intTabelle, 0)), dtClient, arrListe(intTabelle, 1)) Then
                    bolAnyChange = True
                End If
            End If
        Next

        If bolAnyChange Then
            ' Clone keeps the schema with key and flag columns; only flagged rows are taken over.
            dsClientUp = dsClient.Clone
            For intTabelle = 0 To arrListe.GetUpperBound(0)
                For Each myDataRow In dsClient.Tables(arrListe(intTabelle, 0)).Select("upAenderung = True")
                    dsClientUp.Tables(arrListe(intTabelle, 0)).ImportRow(myDataRow)
                Next
            Next
            dsClientUp.AcceptChanges()

            MakeAbgleich = "YES"
        End If

        dsClient.Dispose()

    End Function

    ''' <summary>
    ''' Flags the rows of one table and returns True if any row was flagged. Every server column
    ''' must exist in the client table. upDownload is set for new rows and for changed rows whose
    ''' file name or file hash differs, or whose local file (md5FGDCheck, filled only when the
    ''' local files were hashed) differs from the server's hash.
    ''' </summary>
    Private Function MakeDetailVergleich(ByVal dtServer As DataTable, ByVal dtClient As DataTable, ByVal strKey As String) As Boolean

        Dim myDataColumn As DataColumn
        Dim myServerRow As DataRow
        Dim myDataRow As DataRow
        Dim bolChanges As Boolean
        Dim bolDownload As Boolean
        Dim arrDatei() As String = GetDateiSpalten(dtClient)
        ' Keys compare as the database does (COLLATE NOCASE), like Rows.Find below.
        Dim colServerKeys As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        MakeDetailVergleich = False

        For Each myServerRow In dtServer.Rows
            colServerKeys.Add(CStr(myServerRow.Item(strKey)))
            myDataRow = dtClient.Rows.Find(myServerRow.Item(strKey))

            If myDataRow Is Nothing Then
                ' diese Zeile in der Quelle ist nicht in der Tabelle vorhanden, also neu eintragen
                myDataRow = dtClient.NewRow
                For Each myDataColumn In dtServer.Columns
                    myDataRow.Item(myDataColumn.ColumnName) = myServerRow.Item(myDataColumn.ColumnName)
                Next
                myDataRow.Item("upAenderung") = True
                myDataRow.Item("upNeu") = True
                myDataRow.Item("upDownload") = True
                dtClient.Rows.Add(myDataRow)

                MakeDetailVergleich = True
            Else
                bolChanges = False
                bolDownload = False
                For Each myDataColumn In dtServer.Columns
                    If IsWertGeaendert(myDataRow.Item(myDataColumn.ColumnName), myServerRow.Item(myDataColumn.ColumnName)) Then
                        bolChanges = True
                        ' A new link alone (another server address) needs no new file.
                        If arrDatei.Length > 0 AndAlso (myDataColumn.ColumnName = arrDatei(1) Or myDataColumn.ColumnName = "md5FGD") Then
                            bolDownload = True
                        End If
                    End If
                Next

                ' A server row without a hash says nothing about the local file.
                If dtClient.Columns.Contains("md5FGDCheck") And dtServer.Columns.Contains("md5FGD") Then
                    If Not IsDBNull(myDataRow.Item("md5FGDCheck")) AndAlso Not IsDBNull(myServerRow.Item("md5FGD")) AndAlso myServerRow.Item("md5FGD") <> "" Then
                        If myDataRow.Item("md5FGDCheck") <> myServerRow.Item("md5FGD") Then
                            bolChanges = True
                            bolDownload = True
                        End If
                    End If
                End If

                If bolChanges Then
                    ' Unterschiede gefunden: alle Spalten aus der Quelle übertragen
                    For Each myDataColumn In dtServer.Columns
                        myDataRow.Item(myDataColumn.ColumnName) = myServerRow.Item(myDataColumn.ColumnName)
                    Next
                    myDataRow.Item("upAenderung") = True
                    myDataRow.Item("upDownload") = bolDownload

                    MakeDetailVergleich = True
                End If
            End If
        Next

        For Each myDataRow In dtClient.Rows
            If Not colServerKeys.Contains(CStr(myDataRow.Item(strKey))) Then
                myDataRow.Item("upAenderung") = True
                myDataRow.Item("upDelete") = True

                MakeDetailVergleich = True
            End If
        Next

        dtClient.AcceptChanges()

    End Function

    ''' <summary>
    ''' DBNull counts as "" against a text and as False against a flag, as in
    ''' MakeWBDetailVergleich, so NULL against "" or False is no change.
    ''' </summary>
    Private Function IsWertGeaendert(ByVal objClient As Object, ByVal objServer As Object) As Boolean
        If IsDBNull(objClient) Then objClient = GetLeerWert(objServer)
        If IsDBNull(objServer) Then objServer = GetLeerWert(objClient)

        If IsDBNull(objClient) Or IsDBNull(objServer) Then
            Return Not (IsDBNull(objClient) And IsDBNull(objServer))
        End If
        ' Late-bound comparison of Object values; this relies on Option Strict Off.
        Return objClient <> objServer
    End Function

    Private Function GetLeerWert(ByVal objWert As Object) As Object
        If TypeOf objWert Is String Then Return ""
        If TypeOf objWert Is Boolean Then Return False
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' The file columns of a content table: the …Link column holding the server's address of the
    ''' file and its …Datei partner holding the file name in the data folder (ArtikelLink /
    ''' ArtikelDatei, DateiLink / DateiDatei, KomplettLink / KomplettDatei, InhaltLink /
    ''' InhaltDatei). Empty for tables without files, such as vgArtikelLink.
    ''' </summary>
    Friend Function GetDateiSpalten(ByVal dt As DataTable) As String()
        Dim myDataColumn As DataColumn
        Dim strDateiSpalte As String

        For Each myDataColumn In dt.Columns
            If myDataColumn.ColumnName.EndsWith("Link") Then
                strDateiSpalte = Left(myDataColumn.ColumnName, Len(myDataColumn.ColumnName) - 4) & "Datei"
                If dt.Columns.Contains(strDateiSpalte) Then
                    Return New String() {myDataColumn.ColumnName, strDateiSpalte}
                End If
            End If
        Next

        Return New String() {}
    End Function

End Module

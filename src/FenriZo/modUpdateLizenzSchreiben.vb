Imports System.Data.OleDb

''' <summary>
''' Schreibt, was der Update-Server zu Produktgruppen und Lizenzen liefert, in RENBEDOR3.fgd.
''' </summary>
Module modUpdateLizenzSchreiben

    ''' <summary>
    ''' Übernimmt die Produktgruppen aus der Servertabelle vgProduktgruppe: neue Gruppen werden
    ''' angelegt, vorhandene (gleiche IDProduktgruppe) bekommen die Werte des Servers. Lokale
    ''' Gruppen, die der Server nicht kennt, bleiben.
    ''' </summary>
    Public Sub WriteProduktgruppenUpdate(ByVal dsServerDaten As DataSet)
        Dim dbConn As New OleDbConnection(strConnectionWrite)
        Dim dbDA As OleDbDataAdapter
        Dim dbCB As OleDbCommandBuilder
        Dim dtLokal As New DataTable
        Dim drLokal As DataRow
        Dim strSQL As String

        Try
            dbConn.Open()
            ' Die SELECT enthält den Schlüssel, damit der CommandBuilder INSERT und UPDATE bilden kann.
            strSQL = "SELECT IDProduktgruppe, IDINTProduktgruppe, Bezeichnung, Langtext, Sortierung, IDBaumArt, CD, Intern, SortierungArtikelgruppen, NurArtikelgruppen, Stichtag, nAktiv, Locked, Aenderung, AenderungVon"
            strSQL &= " FROM vgProduktgruppe"
            dbDA = New OleDbDataAdapter(strSQL, dbConn)
            dbCB = New OleDbCommandBuilder(dbDA)
            dbDA.Fill(dtLokal)
            dtLokal.PrimaryKey = New DataColumn() {dtLokal.Columns("IDProduktgruppe")}

            For Each drServer As DataRow In dsServerDaten.Tables("vgProduktgruppe").Rows
                drLokal = dtLokal.Rows.Find(drServer("IDProduktgruppe"))
                If drLokal Is Nothing Then
                    drLokal = dtLokal.NewRow()
                    CopyProduktgruppe(drServer, drLokal)
                    dtLokal.Rows.Add(drLokal)
                Else
                    CopyProduktgruppe(drServer, drLokal)
                End If
            Next

            dbDA.Update(dtLokal)
            dbCB.Dispose()
            dbDA.Dispose()
        Finally
            dbConn.Close()
            dbConn.Dispose()
            dtLokal.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Nur geänderte Werte werden gesetzt, so bleibt eine unveränderte Gruppe ohne UPDATE.
    ''' </summary>
    Private Sub CopyProduktgruppe(ByVal drServer As DataRow, ByVal drLokal As DataRow)
        For Each dcLokal As DataColumn In drLokal.Table.Columns
            If drServer.Table.Columns.Contains(dcLokal.ColumnName) Then
                If Not drLokal(dcLokal).Equals(drServer(dcLokal.ColumnName)) Then
                    drLokal(dcLokal) = drServer(dcLokal.ColumnName)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Speichert den vom Server gemeldeten Lizenzkey-Zusatz bei der Lizenz mit diesem Lizenzkey und
    ''' dieser Registrierung.
    ''' </summary>
    Public Function WriteLizenzZusatzUpdate(ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strLizenzkeyZusatz As String) As Boolean
        Return ExecuteLizenzUpdate("UPDATE staLizenzen SET LizenzkeyZusatz = ? WHERE Lizenzkey = ? AND Registrierung = ?", strLizenzkeyZusatz, strLizenzkey, strRegistrierkey)
    End Function

    ''' <summary>
    ''' Speichert den Freischaltkey einer Reaktivierung (und ihr Datum) bei der Lizenz.
    ''' </summary>
    Public Function WriteLizenzUpdate(ByVal strName As String, ByVal strOrt As String, ByVal strMachineID As String, ByVal strLizenzkey As String, ByVal strRegistrierkey As String, ByVal strFreischaltkey As String) As Boolean
        Return ExecuteLizenzUpdate("UPDATE staLizenzen SET Freischaltung = ?, FreischaltungAm = ? WHERE Name = ? AND Ort = ? AND Lizenzkey = ? AND Registrierung = ?", strFreischaltkey, Now(), strName, strOrt, strLizenzkey, strRegistrierkey)
    End Function

    ''' <summary>
    ''' Datum des letzten Updates einer Produktgruppen-Lizenz.
    ''' </summary>
    Public Function SetDBLastUpdateDatum(ByVal IDLizenzen As Object, ByVal datUpdate As Date) As Boolean
        Return ExecuteLizenzUpdate("UPDATE staLizenzen SET LastUpdateDatum = ? WHERE IDLizenzen = ?", datUpdate, IDLizenzen)
    End Function

    ''' <summary>
    ''' Datum des letzten Updates einer Einzelbezugs-Lizenz.
    ''' </summary>
    Public Function SetDBLastAppUpdateDatum(ByVal IDAppLizenzen As Object, ByVal datUpdate As Date) As Boolean
        Return ExecuteLizenzUpdate("UPDATE staAppLizenzen SET LastUpdateDatum = ? WHERE IDAppLizenzen = ?", datUpdate, IDAppLizenzen)
    End Function

    ''' <summary>
    ''' Führt eine UPDATE-Anweisung mit Parametern aus; True, wenn mindestens eine Zeile geändert wurde.
    ''' Läuft im Update-Thread, daher keine Meldung, nur False.
    ''' </summary>
    Private Function ExecuteLizenzUpdate(ByVal strSQL As String, ByVal ParamArray objWerte() As Object) As Boolean
        Dim dbConn As New OleDbConnection(strConnectionWrite)
        Dim dbComm As OleDbCommand
        Try
            dbConn.Open()
            dbComm = New OleDbCommand(strSQL, dbConn)
            For Each objWert As Object In objWerte
                dbComm.Parameters.AddWithValue("?", objWert)
            Next
            ExecuteLizenzUpdate = (dbComm.ExecuteNonQuery() > 0)
            dbComm.Dispose()
        Catch ex As Exception
            ExecuteLizenzUpdate = False
        Finally
            dbConn.Close()
            dbConn.Dispose()
        End Try
    End Function

End Module

Module modDatenCheck

    ''' <summary>
    ''' Sucht in staLizenzen des Datenpfads (RENBEDOR3.fgd, die Lizenzen des Updates) Lizenzen, die
    ''' mit gleichen Benutzerdaten (Name, Ort, Lizenzkey, Produktgruppe) mehrfach vorhanden sind.
    ''' Die doppelten Zeilen werden gelöscht, bei der verbleibenden Zeile wird das Updatedatum
    ''' zurückgesetzt, damit das nächste Update wieder alles abgleicht. Die Meldungen werden in
    ''' RENBEDORDatenCheckyyMMddHHmm.log im Datenpfad geschrieben und zurückgegeben ("" wenn nichts
    ''' doppelt war).
    ''' </summary>
    Public Function CheckDBLizenzen(ByVal strPfad As String) As String
        Dim da As System.Data.OleDb.OleDbDataAdapter
        Dim custCB As System.Data.OleDb.OleDbCommandBuilder
        Dim dbConn As System.Data.OleDb.OleDbConnection
        Dim dtLizenzen As New DataTable
        Dim drZeile As DataRow
        Dim drErste As DataRow
        Dim colErste As New Hashtable
        Dim strSchluessel As String
        Dim strMsg As String = ""
        Dim strConnection As String

        strConnection = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\RENBEDOR3.fgd';"
        dbConn = New System.Data.OleDb.OleDbConnection(strConnection)

        Try
            dbConn.Open()
            Dim strSQL As String
            strSQL = "SELECT IDLizenzen, Name, Ort, Lizenzkey, IDINTProduktgruppe, LastUpdateDatum"
            strSQL = strSQL & " FROM staLizenzen ORDER BY IDLizenzen"
            da = New System.Data.OleDb.OleDbDataAdapter(strSQL, dbConn)
            custCB = New System.Data.OleDb.OleDbCommandBuilder(da)
            da.Fill(dtLizenzen)

            For Each drZeile In dtLizenzen.Rows
                strSchluessel = UCase(drZeile("Name") & "|" & drZeile("Ort") & "|" & drZeile("Lizenzkey") & "|" & drZeile("IDINTProduktgruppe"))
                If colErste.ContainsKey(strSchluessel) Then
                    drErste = colErste(strSchluessel)
                    strMsg = strMsg & "Lizenz " & drZeile("Lizenzkey") & " (" & drZeile("Name") & ", " & drZeile("Ort") & ") ist doppelt vorhanden, Eintrag " & drZeile("IDLizenzen") & " wurde gelöscht." & vbCrLf
                    drZeile.Delete()
                    'Updatedatum zurücksetzen
                    drErste("LastUpdateDatum") = DBNull.Value
                Else
                    colErste.Add(strSchluessel, drZeile)
                End If
            Next

            If strMsg <> "" Then
                ' Die gelöschten Zeilen löscht der CommandBuilder beim Update mit.
                da.UpdateCommand = custCB.GetUpdateCommand
                da.Update(dtLizenzen)
                WriteLog(Now() & " " & strMsg, strPfad & "\RENBEDORDatenCheck" & Now.ToString("yyMMddHHmm", New Globalization.DateTimeFormatInfo) & ".log")
            End If
        Catch ex As Exception
            strMsg = ex.Message
        Finally
            If custCB IsNot Nothing Then custCB.Dispose()
            If da IsNot Nothing Then da.Dispose()
            dbConn.Dispose()
            dtLizenzen.Dispose()
        End Try

        CheckDBLizenzen = strMsg
    End Function

End Module

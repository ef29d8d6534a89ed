' Flags dictionary rows whose stored content or link counts no longer match the dictionary
' database. It looks at each row of the caller's staWoerterbuchProduktion table that is not
' already marked as changed or deleted. For that row's ID, it counts the rows in
' staWoerterbuchProduktionInhalt and staWoerterbuchProduktionLinks through a connection held in a
' module field, and compares the counts with CountBegriffe and CountLink. A row with a mismatch
' gets upAenderung and upDownload set, and the caller's bolAenderungen is raised. That flag is
' never reset here, so changes reported earlier stay reported.
Imports System.Data.OleDb

Module modUpdateGetWBClientDetailDaten

    Private myConnWBData As OleDbConnection

    Private dsUpdate As DataSet

    ''' <summary>
    ''' Returns False only when the connection cannot be opened. The table must already contain the
    ''' upAenderung, upDelete and upDownload columns that the row filter and the flags use.
    ''' </summary>
    Public Function GetUpdateWBClientDetailDaten(ByRef dsClientDaten As DataSet, _
                            ByRef bolAenderungen As Boolean) As Boolean

        GetUpdateWBClientDetailDaten = False

        Try
            myConnWBData = New OleDbConnection(strConnectionWBRead)
            myConnWBData.Open()
        Catch ex As Exception
            myConnWBData.Dispose()
            Exit Function
        End Try

        dsUpdate = dsClientDaten

        GetAppWBArtikelDetail(dsClientDaten, bolAenderungen)

        myConnWBData.Close()
        myConnWBData.Dispose()

        GetUpdateWBClientDetailDaten = True

    End Function

    Private Sub GetAppWBArtikelDetail(ByRef dsClientDaten As DataSet, _
                    ByRef bolAenderungen As Boolean)

        Dim myDataRow As DataRow
        Dim lngAnzahlInhalt As Long = 0
        Dim lngAnzahlLinks As Long = 0

        Dim strSuch As String
        Dim bolAktAenderung As Boolean

        ' A null flag counts as not yet flagged, so rows whose flag columns were just added and
        ' are still null are all included.
        For Each myDataRow In dsClientDaten.Tables("staWoerterbuchProduktion").Select("(upAenderung = False OR upAenderung IS NULL) AND (upDelete = False OR upDelete IS NULL)", "")
            strSuch = ""
            ' The counters are reset for each row, so a null stored count is compared as zero. For
            ' example, a null CountLink with 3 link rows in the database marks the row.
            lngAnzahlInhalt = 0
            lngAnzahlLinks = 0
            bolAktAenderung = False

            If Not IsDBNull(myDataRow.Item("IDWoerterbuchProduktion")) Then
                strSuch = CType(myDataRow.Item("IDWoerterbuchProduktion"), String)
            End If
            If Not IsDBNull(myDataRow.Item("CountBegriffe")) Then
                lngAnzahlInhalt = CType(myDataRow.Item("CountBegriffe"), Long)
            End If
            If Not IsDBNull(myDataRow.Item("CountLink")) Then
                lngAnzahlLinks = CType(myDataRow.Item("CountLink"), Long)
            End If

            GetWoerterbuchProduktionCount(strSuch, lngAnzahlInhalt, lngAnzahlLinks, bolAktAenderung)

            If bolAktAenderung = True Then
                myDataRow.Item("upAenderung") = True
                myDataRow.Item("upDownload") = True
                bolAenderungen = True
            End If

        Next

    End Sub

    Private Sub GetWoerterbuchProduktionCount(ByVal strIDWoerterbuchProduktion As String, _
                                                ByVal lngAnzahlInhalt As Long, _
                                                ByVal lngAnzahlLinks As Long, _
                                                ByRef bolAktAenderung As Boolean)

        Dim sql As String
        Dim myDataAdapter As OleDbDataAdapter
        Dim myCommand As OleDbCommand

        bolAktAenderung = False

        Dim dtInhalt As New DataTable
        sql = "SELECT IDWoerterbuchProduktionInhalt"
        sql &= " FROM staWoerterbuchProduktionInhalt"
        sql &= " WHERE IDWoerterbuchProduktion = ?"

        myCommand = New OleDbCommand(sql, myConnWBData)
        myCommand.Parameters.AddWithValue("@IDWoerterbuchProduktion", strIDWoerterbuchProduktion)
        Try
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(dtInhalt)
        Catch ex As Exception
        Finally
            myDataAdapter.Dispose()
            myCommand.Dispose()
        End Try

        ' Example: a stored CountBegriffe of 10 with 12 content rows sets the flag. A count of 10
        ' with 10 rows leaves it False unless the link check below finds a difference.
        If dtInhalt.Rows.Count <> lngAnzahlInhalt Then
            bolAktAenderung = True
        End If

        dtInhalt.Dispose()

        Dim dtLinks As New DataTable
        sql = "SELECT IDWoerterbuchProduktionLinks"
        sql &= " FROM staWoerterbuchProduktionLinks"
        sql &= " WHERE IDWoerterbuchProduktion = ?"

        myCommand = New OleDbCommand(sql, myConnWBData)
        myCommand.Parameters.AddWithValue("@IDWoerterbuchProduktion", strIDWoerterbuchProduktion)
        Try
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(dtLinks)
        Catch ex As Exception
        Finally
            myDataAdapter.Dispose()
            myCommand.Dispose()
        End Try

        ' The link count is checked whatever the first result was, and a mismatch in either count
        ' is enough to flag the row.
        If dtLinks.Rows.Count <> lngAnzahlLinks Then
            bolAktAenderung = True
        End If

        dtLinks.Dispose()

    End Sub

End Module

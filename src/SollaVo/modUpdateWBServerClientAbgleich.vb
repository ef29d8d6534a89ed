''' <summary>
''' Reconciles the server's list of dictionary productions with the client's and returns a DataSet
''' holding only the rows that need action. The entry point loads the client rows and adds four up*
''' flag columns. MakeWBDetailVergleich then updates or adds rows from the server,
''' MakeWBDetailVergleichDelete marks client rows the server lacks, and GetUpdateWBClientDetailDaten
''' flags rows whose detail counts differ. MakeNeu finally copies each row flagged upAenderung into
''' dsClientUp. The flag columns must exist before the comparison starts, since every later step
''' reads or writes them.
''' </summary>
Module modUpdateWBServerClientAbgleich

    ''' <summary>
    ''' Returns "YES" with dsClientUp filled. Returns "NO" when the client data cannot be loaded or
    ''' when the comparison finds no difference at all, and in those cases dsClientUp is left
    ''' unassigned.
    ''' </summary>
    Public Function MakeWBServerClientAbgleich(ByRef dsClientUp As DataSet, _
                                        ByRef dsServer As DataSet) As String

        Dim dsClient As New DataSet

        MakeWBServerClientAbgleich = ""

        If Not GetUpdateWBClientDaten(dsClient) Then
            dsClient.Dispose()
            MakeWBServerClientAbgleich = "NO"
            Exit Function
        End If

        ' These columns are added after loading, so they start as null in every client row, and
        ' the later steps treat null like False.
        dsClient.Tables("staWoerterbuchProduktion").Columns.Add("upAenderung", Type.GetType("System.Boolean"))
        dsClient.Tables("staWoerterbuchProduktion").Columns.Add("upNeu", Type.GetType("System.Boolean"))
        dsClient.Tables("staWoerterbuchProduktion").Columns.Add("upDownload", Type.GetType("System.Boolean"))
        dsClient.Tables("staWoerterbuchProduktion").Columns.Add("upDelete", Type.GetType("System.Boolean"))

        If Not MakeWBDetailVergleich(dsServer, dsClient) Then
            MakeWBServerClientAbgleich = "NO"
            Exit Function
        End If

        ' Copying and then clearing keeps the full schema, including the flag columns, in an empty
        ' table that MakeNeu fills.
        dsClientUp = dsClient.Copy
        dsClientUp.Tables("staWoerterbuchProduktion").Clear()

        MakeNeu(dsClient, dsClientUp)

        dsClient.Dispose()

        MakeWBServerClientAbgleich = "YES"

    End Function

    ''' <summary>
    ''' Returns True when any server row was added or changed, when any client row is missing on the
    ''' server, or when any row's detail counts differ, since each of these sets bolAnyChange.
    ''' </summary>
    Private Function MakeWBDetailVergleich(ByRef dsServer As DataSet, _
                    ByRef dsClient As DataSet) As Boolean

        Dim myDataColumn As DataColumn

        Dim bolAnyChange As Boolean = False
        Dim bolChanges As Boolean = False
        Dim myServerRow As DataRow
        Dim myDataRow As DataRow
        Dim dataRows() As DataRow

        For Each myServerRow In dsServer.Tables("staWoerterbuchProduktion").Rows
            ' Only the first client row with this ID is compared and updated.
            dataRows = dsClient.Tables("staWoerterbuchProduktion").Select("IDWoerterbuchProduktion = '" & myServerRow.Item("IDWoerterbuchProduktion") & "'")
            If dataRows.GetLength(0) > 0 Then
                ' Element ist vorhanden
                myDataRow = dataRows(0)

                bolChanges = False
                ' Columns are taken from the server table, so each one must also exist in the
                ' client table. Before comparing, null booleans become False and null strings
                ' become "" on both sides, so for these types a null on one side and the default
                ' value on the other count as equal.
                For Each myDataColumn In dsServer.Tables("staWoerterbuchProduktion").Columns
                    If myDataColumn.DataType.ToString = "System.Boolean" Then
                        If IsDBNull(myServerRow.Item(myDataColumn.ColumnName)) Then
                            myServerRow.BeginEdit()
                            myServerRow.Item(myDataColumn.ColumnName) = False
                            myServerRow.EndEdit()
                        End If

                        If IsDBNull(myDataRow.Item(myDataColumn.ColumnName)) Then
                            myDataRow.BeginEdit()
                            myDataRow.Item(myDataColumn.ColumnName) = False
                            myDataRow.EndEdit()
                        End If
                    End If

                    If myDataColumn.DataType.ToString = "System.String" Then
                        If IsDBNull(myDataRow.Item(myDataColumn.ColumnName)) Then
                            myDataRow.BeginEdit()
                            myDataRow.Item(myDataColumn.ColumnName) = ""
                            myDataRow.EndEdit()
                        End If

                        If IsDBNull(myServerRow.Item(myDataColumn.ColumnName)) Then
                            myServerRow.BeginEdit()
                            myServerRow.Item(myDataColumn.ColumnName) = ""
                            myServerRow.EndEdit()
                        End If
                    End If

                    ' For other types, a null on exactly one side counts as a difference, two
                    ' nulls count as equal, and otherwise the values are compared with <>. For
                    ' example, a Stichdatum that is null on the client but set on the server marks
                    ' the row as changed.
                    If Not (IsDBNull(myDataRow.Item(myDataColumn.ColumnName)) And IsDBNull(myServerRow.Item(myDataColumn.ColumnName))) Then
                        ' prüfen ob bei einer Spalte Unterschiede vorhanden sind
                        If IsDBNull(myServerRow.Item(myDataColumn.ColumnName)) Then

                            ' nur wenn unterschiede vorhanden und nicht beide Null sind
                            If Not IsDBNull(myDataRow.Item(myDataColumn.ColumnName)) Then
                                bolChanges = True
                            End If
                        Else
                            If IsDBNull(myDataRow.Item(myDataColumn.ColumnName)) Then
                                ' nur wenn unterschiede vorhanden und nicht beide Null sind
                                bolChanges = True
                            Else
                                If myDataRow.Item(myDataColumn.ColumnName) <> myServerRow.Item(myDataColumn.ColumnName) Then
                                    bolChanges = True
                                End If
                            End If
                        End If
                    End If

                Next
                ' Every server column is copied into the client row. upDownload becomes True only
                ' if Aenderungsdatum, CountBegriffe or CountLink differed, so a change in
                ' Bezeichnung alone marks the row as changed but not for download.
                If bolChanges Then
                    ' Unterschiede gefunden!
                    myDataRow.BeginEdit()

                    myDataRow.Item("upDownload") = False

                    For Each myDataColumn In dsServer.Tables("staWoerterbuchProduktion").Columns
                        Select Case myDataColumn.ColumnName
                            Case "Aenderungsdatum", "CountBegriffe", "CountLink"
                                If Not (IsDBNull(myDataRow.Item(myDataColumn.ColumnName)) And IsDBNull(myServerRow.Item(myDataColumn.ColumnName))) Then
                                    ' prüfen ob bei einer Spalte Unterschiede vorhanden sind
                                    If IsDBNull(myServerRow.Item(myDataColumn.ColumnName)) Then
                                        ' nur wenn unterschiede vorhanden und nicht beide Null sind
                                        If Not IsDBNull(myDataRow.Item(myDataColumn.ColumnName)) Then
                                            myDataRow.Item("upDownload") = True
                                        End If
                                    Else
                                        If IsDBNull(myDataRow.Item(myDataColumn.ColumnName)) Then
                                            ' nur wenn unterschiede vorhanden und nicht beide Null sind
                                            myDataRow.Item("upDownload") = True
                                        Else
                                            If myDataRow.Item(myDataColumn.ColumnName) <> myServerRow.Item(myDataColumn.ColumnName) Then
                                                myDataRow.Item("upDownload") = True
                                            End If
                                        End If
                                    End If
                                End If
                                ' Each of the three columns is compared before it is overwritten,
                                ' so the check sees the old client value.
                                myDataRow.Item(myDataColumn.ColumnName) = myServerRow.Item(myDataColumn.ColumnName)

                            Case Else
                                ' alle anderen Spalten einfach aus der Quelle übertragen
                                myDataRow.Item(myDataColumn.ColumnName) = myServerRow.Item(myDataColumn.ColumnName)
                        End Select
                    Next
                    myDataRow.Item("upAenderung") = True
                    myDataRow.Item("upNeu") = False
                    myDataRow.Item("upDelete") = False

                    myDataRow.EndEdit()

                    bolAnyChange = True
                End If

            Else
                ' diese Zeile in der Quelle ist nicht in der Tabelle vorhanden
                ' also neu eintragen
                myDataRow = dsClient.Tables("staWoerterbuchProduktion").NewRow

                myDataRow.BeginEdit()

                For Each myDataColumn In dsServer.Tables("staWoerterbuchProduktion").Columns
                    myDataRow.Item(myDataColumn.ColumnName) = myServerRow.Item(myDataColumn.ColumnName)
                Next

                myDataRow.Item("upAenderung") = True
                myDataRow.Item("upNeu") = True
                myDataRow.Item("upDownload") = True
                myDataRow.Item("upDelete") = False

                myDataRow.EndEdit()

                ' Rows added here are seen by the delete check and by the count check that follow.
                ' The count check skips them because upAenderung is already True.
                dsClient.Tables("staWoerterbuchProduktion").Rows.Add(myDataRow)

                bolAnyChange = True
            End If
        Next

        ' The delete check looks for every client row on the server, including the rows just
        ' added. GetUpdateWBClientDetailDaten skips rows already flagged as changed or deleted, so
        ' counts are checked only on rows that are unchanged so far.
        MakeWBDetailVergleichDelete(dsServer, dsClient, bolAnyChange)

        GetUpdateWBClientDetailDaten(dsClient, bolAnyChange)

        ' AcceptChanges turns all edits into current values. The flags remain as ordinary column
        ' data, which MakeNeu selects on.
        dsClient.Tables("staWoerterbuchProduktion").AcceptChanges()

        MakeWBDetailVergleich = bolAnyChange

    End Function

    Private Sub MakeWBDetailVergleichDelete(ByRef dsServer As DataSet, _
                ByRef dsClient As DataSet, _
                ByRef bolAenderungen As Boolean)

        Dim myClientDataRow As DataRow
        Dim dataRows() As DataRow

        ' Deletion is only flagged, never carried out, so the row still reaches dsClientUp with
        ' upDelete set to True.
        For Each myClientDataRow In dsClient.Tables("staWoerterbuchProduktion").Rows
            dataRows = dsServer.Tables("staWoerterbuchProduktion").Select("IDWoerterbuchProduktion = '" & myClientDataRow.Item("IDWoerterbuchProduktion") & "'")
            If dataRows.GetLength(0) = 0 Then
                myClientDataRow.Item("upAenderung") = True
                myClientDataRow.Item("upDelete") = True
                bolAenderungen = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies each row flagged upAenderung into the cleared table of dsClientUp and replaces null
    ''' booleans with False. For example, a row flagged for deletion keeps upDelete True and gets
    ''' False for upNeu and upDownload if those were null.
    ''' </summary>
    Private Function MakeNeu(ByRef dsClient As DataSet, ByRef dsClientUp As DataSet) As Boolean

        Dim myDataColumn As DataColumn
        Dim myClientRow As DataRow
        Dim myNewDatarow As DataRow

        Dim dataRows() As DataRow
        Dim Table As String

        Table = "staWoerterbuchProduktion"

        ' The filter upAenderung = True excludes nulls, so rows that were never flagged are left
        ' out.
        dataRows = dsClient.Tables(Table).Select("upAenderung = True")
        For Each myClientRow In dataRows
            ' eine neue Zeile in der Zieltabelle anlegen
            myNewDatarow = dsClientUp.Tables(Table).NewRow
            myNewDatarow.BeginEdit()

            For Each myDataColumn In dsClient.Tables(Table).Columns
                ' übertragen der Daten in die neue Zeile
                myNewDatarow.Item(myDataColumn.ColumnName) = myClientRow.Item(myDataColumn.ColumnName)

                If myDataColumn.DataType.ToString = "System.Boolean" Then
                    If IsDBNull(myNewDatarow.Item(myDataColumn.ColumnName)) Then
                        myNewDatarow.Item(myDataColumn.ColumnName) = False
                    End If
                End If
            Next
            myNewDatarow.EndEdit()
            dsClientUp.Tables(Table).Rows.Add(myNewDatarow)
        Next

        dsClientUp.Tables(Table).AcceptChanges()

    End Function

End Module

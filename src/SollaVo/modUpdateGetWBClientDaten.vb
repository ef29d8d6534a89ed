' Builds a staWoerterbuchProduktion table in the caller's DataSet from two databases. The public
' function opens one connection from strConnectionRead and one from strConnectionWBRead, then
' stores them and the target DataSet in module fields. It then calls GetAppWBArtikel, which reads
' the dictionary IDs referenced in staAppArtikel through the first connection and fetches the
' matching staWoerterbuchProduktion rows through the second. The helpers depend on those fields,
' so they must run only after the public function has opened the connections and set dsUpdate.
Imports System.Data.OleDb

Module modUpdateGetWBClientDaten

    Private myConnData As OleDbConnection
    Private myConnWBData As OleDbConnection

    ''' <summary>
    ''' Refers to the caller's DataSet, not a copy, so tables added through it appear in the
    ''' caller's object.
    ''' </summary>
    Private dsUpdate As DataSet

    ''' <summary>
    ''' Makes sure FSVWB.fgd exists, extracting it once if it is missing, then fills dsClientDaten
    ''' with a staWoerterbuchProduktion table. Returns False if the file is still missing or a
    ''' connection cannot be opened. A failed query throws to the caller.
    ''' </summary>
    Public Function GetUpdateWBClientDaten(ByRef dsClientDaten As DataSet) As Boolean

        GetUpdateWBClientDaten = False

        If Not System.IO.File.Exists(System.IO.Path.Combine(strSYSDBPfad, "FSVWB.fgd")) Then
            ' The file is checked again after extraction, because the function only continues if
            ' the file is there afterwards.
            MakeExtractDB("FSVWB", strSYSDBPfad, "FSVWB.fgd")
        End If
        If Not System.IO.File.Exists(System.IO.Path.Combine(strSYSDBPfad, "FSVWB.fgd")) Then
            Exit Function
        End If

        Try
            myConnData = New OleDbConnection(strConnectionRead)
            myConnData.Open()
            myConnWBData = New OleDbConnection(strConnectionWBRead)
            myConnWBData.Open()
        Catch ex As Exception
            myConnData.Dispose()
            If myConnWBData IsNot Nothing Then
                myConnWBData.Dispose()
            End If
            Exit Function
        End Try

        dsUpdate = dsClientDaten

        ' A failed query leaves through here to the caller; the connections are closed first.
        Try
            GetAppWBArtikel()
        Finally
            myConnData.Close()
            myConnData.Dispose()

            myConnWBData.Close()
            myConnWBData.Dispose()
        End Try

        GetUpdateWBClientDaten = True

    End Function

    Private Sub GetAppWBArtikel()

        Dim sql As String
        Dim myDataAdapter As OleDbDataAdapter
        Dim myCommand As OleDbCommand
        Dim myDataRow As DataRow

        Dim dtApp As New DataTable
        sql = "SELECT IDArtikel, IDWoerterbuchProduktion"
        sql &= " FROM staAppArtikel"
        sql &= " WHERE (IDWoerterbuchProduktion IS NOT NULL) AND (IDWoerterbuchProduktion <>'')"

        myCommand = New OleDbCommand(sql, myConnData)
        Try
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(dtApp)
        Catch ex As Exception
            Throw
        Finally
            myDataAdapter.Dispose()
            myCommand.Dispose()
        End Try

        ' Tables.Add throws if a table with this name already exists, so the DataSet passed in
        ' must not contain one yet.
        dsUpdate.Tables.Add("staWoerterbuchProduktion")

        GetWoerterbuchProduktion("", dsUpdate.Tables("staWoerterbuchProduktion"))

        ' Each call appends to the same table through Fill, which adds no primary key here, so an
        ' ID referenced by several articles produces one row per reference.
        For Each myDataRow In dtApp.Rows
            GetWoerterbuchProduktion(myDataRow.Item("IDWoerterbuchProduktion"), dsUpdate.Tables("staWoerterbuchProduktion"))
        Next

    End Sub

    Private Sub GetWoerterbuchProduktion(ByVal strIDWoerterbuchProduktion As String, ByRef dtWoerterbuchProduktion As DataTable)

        Dim sql As String
        Dim myCommand As OleDbCommand
        Dim myDataAdapter As OleDbDataAdapter

        sql = "SELECT IDWoerterbuchProduktion, Bezeichnung, Bemerkung, Erstelldatum, Stichdatum, Aenderungsdatum, CountBegriffe, CountLink, nAktiv"
        sql &= " FROM staWoerterbuchProduktion"
        sql &= " WHERE IDWoerterbuchProduktion = ?"

        myCommand = New OleDbCommand(sql, myConnWBData)
        ' OleDb binds ? placeholders by position, so the parameter name serves only as a label.
        myCommand.Parameters.AddWithValue("@IDWoerterbuchProduktion", strIDWoerterbuchProduktion)
        Try
            myDataAdapter = New OleDbDataAdapter(myCommand)
            myDataAdapter.Fill(dtWoerterbuchProduktion)
        Catch ex As Exception
            Throw
        Finally
            myDataAdapter.Dispose()
            myCommand.Dispose()
        End Try

    End Sub

End Module

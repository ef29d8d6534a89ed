Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.IO
Imports System.Net

''' <summary>
''' Writes the rows that MakeServerClientAbgleich / MakeAppServerClientAbgleich flagged into the
''' local tables of RENBEDOR3.fgd and fetches the files they name, reporting progress to the
''' update window. All state lives in module fields, so only one run may be active at a time.
''' </summary>
Module modUpdateServerClientSchreiben

    Private myConnData As OleDbConnection

    Private frmAktLokalWebUpdate As frmLokalWebUpdate
    Private bgwAktCopyThread As BackgroundWorker

    ''' <summary>
    ''' Writes the product group's content. The rows came complete from the server with the
    ''' compare, so the dates and licence values of the exchange are not needed here.
    ''' </summary>
    Public Function WriteUpdateServerClient(ByRef dsClientUPDaten As DataSet, ByRef aktFRMLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As System.ComponentModel.BackgroundWorker, ByRef aktLocalRENBEDORService As RENBEDORService, ByVal datStichdatum As Date, ByVal datLetztesStichdatum As Date, ByVal strLocalName As String, ByVal strLocalOrt As String, ByVal strLocalMachineID As String, ByVal strLocalLizenzkey As String, ByVal strLocalRegistrierkey As String, ByVal strLocalFreischaltkey As String, ByVal bolNurInhalt As Boolean) As Boolean
        WriteUpdateServerClient = WriteTabellen(dsClientUPDaten, aktFRMLokalWebUpdate, bgwCopyThread, "vgArtikelLink")
    End Function

    ''' <summary>
    ''' Writes the content of a single-user licence. GetUpdateAppClientDaten loads
    ''' vgAppArtikelLink under the name vgArtikelLink, so those rows go back to vgAppArtikelLink.
    ''' </summary>
    Public Function WriteUpdateAppServerClient(ByRef dsClientUPDaten As DataSet, ByRef aktFRMLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As System.ComponentModel.BackgroundWorker, ByRef aktLocalRENBEDORService As RENBEDORService, ByVal strLocalName As String, ByVal strLocalOrt As String, ByVal strLocalMachineID As String, ByVal strLocalLizenzkey As String, ByVal strLocalRegistrierkey As String, ByVal strLocalFreischaltkey As String) As Boolean
        WriteUpdateAppServerClient = WriteTabellen(dsClientUPDaten, aktFRMLokalWebUpdate, bgwCopyThread, "vgAppArtikelLink")
    End Function

    ''' <summary>
    ''' Returns True when every table was written. A cancel stops before the next table or file.
    ''' Database errors are passed on: the caller logs them and ends the exchange with "NEIN".
    ''' </summary>
    Private Function WriteTabellen(ByRef dsClientUPDaten As DataSet, ByRef aktFRMLokalWebUpdate As frmLokalWebUpdate, ByRef bgwCopyThread As BackgroundWorker, ByVal strLinkTabelle As String) As Boolean
        Dim dtUpdate As DataTable
        Dim strTabelle As String

        frmAktLokalWebUpdate = aktFRMLokalWebUpdate
        bgwAktCopyThread = bgwCopyThread

        ' A cancel requested before this point leaves the local data untouched.
        If bgwCopyThread.CancellationPending = True Then Exit Function

        myConnData = New OleDbConnection(strConnectionWrite)
        myConnData.Open()

        Try
            For Each dtUpdate In dsClientUPDaten.Tables
                If bgwCopyThread.CancellationPending = True Then Exit Function

                If dtUpdate.Rows.Count > 0 Then
                    strTabelle = dtUpdate.TableName
                    If strTabelle = "vgArtikelLink" Then strTabelle = strLinkTabelle

                    WriteTabelle(dtUpdate, strTabelle)
                    WriteDateien(dtUpdate)
                End If
            Next

            WriteTabellen = True
        Finally
            myConnData.Close()
            myConnData.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Adds a line to the update window's log and detail text and signals the worker.
    ''' </summary>
    Private Sub subMeldung(ByVal strMeldung As String)
        ' The newest message is put in front, so the log reads newest first.
        frmAktLokalWebUpdate.strCopyTxtLogText = Now & " " & strMeldung & vbNewLine & frmAktLokalWebUpdate.strCopyTxtLogText
        frmAktLokalWebUpdate.strCopyPgbDetailText = strMeldung

        ' The percentage is always 0. Progress values travel through the form's fields instead.
        bgwAktCopyThread.ReportProgress(0)
    End Sub

    ''' <summary>
    ''' Inserts the new rows, overwrites the changed ones and deletes the deleted ones of one table.
    ''' The key of the update table (set by the compare) is the table's key in the database.
    ''' </summary>
    Private Sub WriteTabelle(ByVal dtUpdate As DataTable, ByVal strTabelle As String)

        Dim myda As OleDbDataAdapter
        Dim mycb As OleDbCommandBuilder

        Dim strSQL As String = ""
        Dim strKey As String = dtUpdate.PrimaryKey(0).ColumnName

        Dim dtLokal As New DataTable
        Dim myColumn As DataColumn
        Dim myRow As DataRow
        Dim rowAktUpdate As DataRow
        Dim intRow As Long = 0
        Dim intNeu As Long = 0
        Dim intGeaendert As Long = 0
        Dim intGeloescht As Long = 0

        ' Only the table's own columns: the flags and md5FGDCheck exist in the update set alone.
        For Each myColumn In dtUpdate.Columns
            Select Case myColumn.ColumnName
                Case "upAenderung", "upNeu", "upDownload", "upDelete", "md5FGDCheck"
                Case Else
                    strSQL &= ", " & myColumn.ColumnName
            End Select
        Next
        strSQL = "SELECT " & strSQL.Substring(2) & " FROM " & strTabelle

        frmAktLokalWebUpdate.strCopyPgbDetailText = strTabelle & " wird geschrieben"
        frmAktLokalWebUpdate.intCopyPgbDetailMaximum = dtUpdate.Rows.Count
        frmAktLokalWebUpdate.intCopyPgbDetailValue = 0
        bgwAktCopyThread.ReportProgress(0)

        ' The SELECT includes the key, so the command builder can form the INSERT and UPDATE, and
        ' while attached to the adapter the DELETE.
        myda = New OleDbDataAdapter(strSQL, myConnData)
        mycb = New OleDbCommandBuilder(myda)
        myda.InsertCommand = mycb.GetInsertCommand
        myda.UpdateCommand = mycb.GetUpdateCommand

        Try
            myda.Fill(dtLokal)
            dtLokal.PrimaryKey = New DataColumn() {dtLokal.Columns(strKey)}

            For Each rowAktUpdate In dtUpdate.Rows
                myRow = dtLokal.Rows.Find(rowAktUpdate.Item(strKey))

                If rowAktUpdate.Item("upDelete") = True Then
                    If myRow IsNot Nothing Then
                        myRow.Delete()
                        intGeloescht += 1
                    End If
                Else
                    ' A changed row that is gone locally is added again.
                    If myRow Is Nothing Then
                        myRow = dtLokal.NewRow
                        intNeu += 1
                    Else
                        intGeaendert += 1
                    End If

                    myRow.BeginEdit()
                    For Each myColumn In dtLokal.Columns
                        myRow.Item(myColumn.ColumnName) = rowAktUpdate.Item(myColumn.ColumnName)
                    Next
                    myRow.EndEdit()

                    If myRow.RowState = DataRowState.Detached Then dtLokal.Rows.Add(myRow)
                End If

                intRow += 1
                frmAktLokalWebUpdate.intCopyPgbDetailValue = intRow
                bgwAktCopyThread.ReportProgress(0)
            Next

            myda.Update(dtLokal)
        Finally
            mycb.Dispose()
            myda.Dispose()
            dtLokal.Dispose()
        End Try

        subMeldung(strTabelle & ": " & intNeu & " neu, " & intGeaendert & " geändert, " & intGeloescht & " gelöscht")

    End Sub

    ''' <summary>
    ''' Fetches the file of every new or changed row flagged with upDownload that names a link and
    ''' a file. A file that cannot be fetched is logged and the run goes on; with the local hashes
    ''' the next run finds it again.
    ''' </summary>
    Private Sub WriteDateien(ByVal dtUpdate As DataTable)

        Dim arrDatei() As String = GetDateiSpalten(dtUpdate)
        Dim rowAktUpdate As DataRow
        Dim strLink As String
        Dim strDatei As String

        If arrDatei.Length = 0 Then Exit Sub

        For Each rowAktUpdate In dtUpdate.Select("upDownload = True AND upDelete = False")
            If bgwAktCopyThread.CancellationPending = True Then Exit Sub

            strLink = ""
            strDatei = ""
            If Not IsDBNull(rowAktUpdate.Item(arrDatei(0))) Then strLink = rowAktUpdate.Item(arrDatei(0))
            If Not IsDBNull(rowAktUpdate.Item(arrDatei(1))) Then strDatei = rowAktUpdate.Item(arrDatei(1))

            If strLink <> "" And strDatei <> "" Then
                Try
                    WriteDatei(strLink, strDatei)
                    subMeldung("Datei " & strDatei & " geladen")
                Catch ex As Exception
                    subMeldung("Datei " & strDatei & " konnte nicht geladen werden: " & ex.Message)
                End Try
            End If
        Next

    End Sub

    ''' <summary>
    ''' Downloads strLink into strSYSDBPfad &amp; "\" &amp; strDatei, moving the file bar by the
    ''' bytes received.
    ''' </summary>
    Private Sub WriteDatei(ByVal strLink As String, ByVal strDatei As String)

        Dim bytPuffer(65535) As Byte
        Dim intGelesen As Integer

        Using myResponse As WebResponse = WebRequest.Create(strLink).GetResponse()
            frmAktLokalWebUpdate.strCopyPgbDetailFileText = strDatei
            frmAktLokalWebUpdate.intCopyPgbDetailFileMaximum = myResponse.ContentLength
            frmAktLokalWebUpdate.intCopyPgbDetailFileValue = 0
            bgwAktCopyThread.ReportProgress(0)

            Using stmQuelle As Stream = myResponse.GetResponseStream(), stmZiel As FileStream = File.Create(strSYSDBPfad & "\" & strDatei)
                Do
                    intGelesen = stmQuelle.Read(bytPuffer, 0, bytPuffer.Length)
                    If intGelesen = 0 Then Exit Do
                    stmZiel.Write(bytPuffer, 0, intGelesen)

                    frmAktLokalWebUpdate.intCopyPgbDetailFileValue += intGelesen
                    bgwAktCopyThread.ReportProgress(0)
                Loop
            End Using
        End Using

    End Sub

End Module

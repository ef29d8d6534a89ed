Imports System.IO

Module modFunktionen

    ''' <summary>
    ''' True, wenn im Ordner strPfad geschrieben werden kann und, falls strDatei angegeben ist und
    ''' existiert, auch diese Datei zum Schreiben geöffnet werden kann.
    ''' </summary>
    Public Function CheckWriteAble(ByVal strPfad As String, Optional ByVal strDatei As String = "") As Boolean
        Dim strTestDatei As String
        CheckWriteAble = False
        Try
            ' Probedatei anlegen und wieder löschen
            strTestDatei = Path.Combine(strPfad, "~" & Guid.NewGuid.ToString("N") & ".tmp")
            Using fs As New FileStream(strTestDatei, FileMode.CreateNew, FileAccess.Write)
            End Using
            File.Delete(strTestDatei)
            If strDatei <> "" Then
                If File.Exists(Path.Combine(strPfad, strDatei)) Then
                    Using fs As New FileStream(Path.Combine(strPfad, strDatei), FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
                    End Using
                End If
            End If
            CheckWriteAble = True
        Catch ex As Exception
            CheckWriteAble = False
        End Try
    End Function

    ''' <summary>
    ''' Hängt strText an die Logdatei strDatei an (legt sie an, wenn sie fehlt).
    ''' </summary>
    Public Sub WriteLog(ByVal strText As String, ByVal strDatei As String)
        Using sw As New StreamWriter(strDatei, True)
            sw.WriteLine(strText)
        End Using
    End Sub

    ''' <summary>
    ''' Kennung dieses Rechners als Zahl (Text): die ersten acht Hexziffern der Maschinenkennung
    ''' /etc/machine-id als vorzeichenlose Zahl, z.B. "1024530887".
    ''' </summary>
    Public Function GetMachineID() As String
        Dim strID As String
        strID = File.ReadAllText("/etc/machine-id").Trim
        GetMachineID = Convert.ToUInt32(strID.Substring(0, 8), 16).ToString
    End Function

End Module

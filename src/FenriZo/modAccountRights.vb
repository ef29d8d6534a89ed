Imports Mono.Unix.Native

''' <summary>
''' Rechte des angemeldeten Kontos an einem Ordner oder einer Datei. Das Programm läuft unter Mono,
''' dort gelten die Dateirechte des Systems (Eigentümer, Gruppe, andere), nicht die Windows-ACLs.
''' </summary>
Module modAccountRights

    Public Structure AccessRightsDetail
        ''' <summary>Schreiben und Rechte ändern: das Konto ist Eigentümer oder root.</summary>
        Dim bolFullControl As Boolean
        ''' <summary>Das Konto darf in den Ordner bzw. die Datei schreiben.</summary>
        Dim bolWrite As Boolean
    End Structure

    ''' <summary>
    ''' Ein Pfad, der nicht existiert, gibt keine Rechte.
    ''' </summary>
    Public Function CheckAccountRights(ByVal strPfad As String) As AccessRightsDetail
        Dim aktRechte As New AccessRightsDetail
        Dim aktStat As Stat
        ' Die Pfade des Programms sind mit "\" zusammengesetzt; der Systemaufruf braucht "/".
        Dim strSystemPfad As String = strPfad.Replace("\", "/")

        Try
            If Syscall.stat(strSystemPfad, aktStat) = 0 Then
                aktRechte.bolWrite = (Syscall.access(strSystemPfad, AccessModes.W_OK) = 0)
                aktRechte.bolFullControl = aktRechte.bolWrite And (Syscall.geteuid() = 0 Or Syscall.geteuid() = aktStat.st_uid)
            End If
        Catch ex As Exception
        End Try

        Return aktRechte
    End Function

End Module

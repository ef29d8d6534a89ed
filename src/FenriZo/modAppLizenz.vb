''' <summary>
''' Prüfung der Einzelbezugs-Lizenzen. Das Schlüsselverfahren ist nicht Teil dieses Programms:
''' jeder Schlüssel wird als nicht gültig gemeldet, mit einer Meldung in strMeldung.
''' </summary>
Module modAppLizenz

    Public Structure AppLizenzDetail
        Public strMeldung As String
        Public bolGueltig As Boolean
        Public intLizenzart As Integer
        Public intHDNrGesamt As Long
    End Structure

    Public Function GetAppLizenzGesamtDetail(ByVal strName As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strRegistrierung As String, ByVal strFreischaltung As String) As AppLizenzDetail
        Dim aktAppLizenzDetail As New AppLizenzDetail
        aktAppLizenzDetail.bolGueltig = False
        aktAppLizenzDetail.strMeldung = "Der Einzelbezugs-Lizenzschlüssel " & strLizenzkey & " ist nicht gültig."
        Return aktAppLizenzDetail
    End Function

End Module

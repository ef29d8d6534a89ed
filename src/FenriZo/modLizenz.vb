''' <summary>
''' Prüfung der Produktgruppen-Lizenzen. Das Schlüsselverfahren ist nicht Teil dieses Programms:
''' jeder Schlüssel wird als nicht gültig gemeldet, mit einer Meldung in strMeldung.
''' </summary>
Module modLizenz

    Public Structure LizenzDetail
        Public strMeldung As String
        Public bolGueltig As Boolean
        Public intLizenzart As Integer
        Public intHDNrGesamt As Long
    End Structure

    Public Function GetLizenzGesamtDetail(ByVal strName As String, ByVal strOrt As String, ByVal strLizenzkey As String, ByVal strRegistrierung As String, ByVal strFreischaltung As String, ByVal strLizenzkeyZusatz As String) As LizenzDetail
        Dim aktLizenzDetail As New LizenzDetail
        aktLizenzDetail.bolGueltig = False
        aktLizenzDetail.strMeldung = "Der Lizenzschlüssel " & strLizenzkey & " ist nicht gültig."
        Return aktLizenzDetail
    End Function

End Module

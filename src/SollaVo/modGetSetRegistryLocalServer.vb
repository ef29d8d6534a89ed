Imports Microsoft.Win32

''' <summary>
''' Datenpfad und Startzeit des Dienstes. Sie liegen unter HKEY_LOCAL_MACHINE, weil der Dienst
''' (LocalSystem) und das Verwaltungsprogramm denselben Schlüssel lesen müssen. Unter Mono liegt
''' dieser Zweig in /etc/mono/registry/LocalMachine.
''' </summary>
Module modGetSetRegistryLocalServer

    Public Const strRegSchluessel As String = "SOFTWARE\RENBEDOR\LocalServer"

    ' liest den Datenpfad, "" wenn keiner gespeichert ist
    Public Function RegDatenlesen() As String
        RegDatenlesen = RegWertlesen("Datenpfad")
    End Function

    ' liest die Startzeit des Updates ("HHmm"), "" wenn keine gespeichert ist
    Public Function RegDatenlesenUpdateTime() As String
        RegDatenlesenUpdateTime = RegWertlesen("Updatezeit")
    End Function

    ' schreibt Datenpfad und Startzeit, strMsg bleibt "" wenn alles geschrieben wurde
    Public Sub RegDatenschreiben(ByVal strPfad As String, ByVal strStartzeit As String, ByRef strMsg As String)
        strMsg = RegWerteschreiben(New String() {"Datenpfad", "Updatezeit"}, New String() {strPfad, strStartzeit})
    End Sub

    ' Jeder Aufruf öffnet und schließt den Schlüssel, damit der laufende Dienst Änderungen des
    ' Verwaltungsprogramms sieht.
    Friend Function RegWertlesen(ByVal strName As String) As String
        Dim regKey As RegistryKey
        RegWertlesen = ""
        Try
            regKey = Registry.LocalMachine.OpenSubKey(strRegSchluessel, False)
            If regKey Is Nothing Then
                Exit Function
            End If
            RegWertlesen = CType(regKey.GetValue(strName, ""), String)
            regKey.Close()
        Catch ex As Exception
            RegWertlesen = ""
        End Try
    End Function

    Friend Function RegWerteschreiben(ByVal strNamen() As String, ByVal strWerte() As String) As String
        Dim regKey As RegistryKey
        Dim i As Integer
        RegWerteschreiben = ""
        Try
            regKey = Registry.LocalMachine.CreateSubKey(strRegSchluessel)
            For i = 0 To strNamen.Length - 1
                regKey.SetValue(strNamen(i), strWerte(i))
            Next
            regKey.Close()
        Catch ex As Exception
            RegWerteschreiben = ex.Message
        End Try
    End Function

End Module

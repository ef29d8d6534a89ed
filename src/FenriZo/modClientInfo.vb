Imports System.Globalization
Imports System.Reflection
Imports System.Text

''' <summary>
''' Was der Client dem Update-Server über sich mitteilt (UpdateStart, UpdateEnde).
''' </summary>
Module modClientInfo

    ''' <summary>
    ''' Füllt die Tabelle ClientInfo (Spalten Name, Inhalt) mit den Angaben zu diesem Rechner und
    ''' diesem Programm.
    ''' </summary>
    Public Sub MakeOperatingSystemInformation(ByVal dtClientInfo As DataTable)
        Dim aktAssembly As AssemblyName = Assembly.GetExecutingAssembly().GetName()

        AddClientInfo(dtClientInfo, "Betriebssystem", Environment.OSVersion.VersionString)
        AddClientInfo(dtClientInfo, "64-Bit-System", Environment.Is64BitOperatingSystem.ToString)
        AddClientInfo(dtClientInfo, "Rechnername", Environment.MachineName)
        AddClientInfo(dtClientInfo, "Benutzer", Environment.UserName)
        AddClientInfo(dtClientInfo, "Rechner-ID", strSYSMachineID)
        AddClientInfo(dtClientInfo, "Laufzeitumgebung", Environment.Version.ToString)
        AddClientInfo(dtClientInfo, "Sprache", CultureInfo.CurrentCulture.Name)
        AddClientInfo(dtClientInfo, "Programm", aktAssembly.Name & " " & aktAssembly.Version.ToString)
        AddClientInfo(dtClientInfo, "Softwareversion", dblSoftwareVersion.ToString(CultureInfo.InvariantCulture))
        dtClientInfo.AcceptChanges()
    End Sub

    Private Sub AddClientInfo(ByVal dtClientInfo As DataTable, ByVal strName As String, ByVal strInhalt As String)
        Dim drInfo As DataRow = dtClientInfo.NewRow()
        drInfo("Name") = strName
        drInfo("Inhalt") = strInhalt
        dtClientInfo.Rows.Add(drInfo)
    End Sub

    ''' <summary>
    ''' Die Texte für UpdateEnde reisen als Base64 ihrer UTF-8-Bytes (Umlaute, Zeilenumbrüche).
    ''' </summary>
    Public Function strClientInfoEncrypt(ByVal strText As String) As String
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(strText))
    End Function

End Module

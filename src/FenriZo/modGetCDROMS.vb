Imports System.IO

Module modGetCDROMS

    ''' <summary>
    ''' Schreibt für jedes CD-ROM-Laufwerk eine Zeile mit dessen Stammverzeichnis (mit
    ''' abschließendem Trennzeichen) in die Spalte "Drive" von dtResult.
    ''' </summary>
    Public Sub GetCDROMS(ByRef dtResult As DataTable)
        Dim drDrive As DataRow
        Dim strDrive As String

        If Not dtResult.Columns.Contains("Drive") Then
            dtResult.Columns.Add("Drive", System.Type.GetType("System.String"))
        End If

        For Each aktDrive As DriveInfo In DriveInfo.GetDrives()
            If aktDrive.DriveType = DriveType.CDRom Then
                strDrive = aktDrive.RootDirectory.FullName
                If Not strDrive.EndsWith(Path.DirectorySeparatorChar) Then
                    strDrive = strDrive & Path.DirectorySeparatorChar
                End If
                drDrive = dtResult.NewRow
                drDrive("Drive") = strDrive
                dtResult.Rows.Add(drDrive)
            End If
        Next
    End Sub

End Module

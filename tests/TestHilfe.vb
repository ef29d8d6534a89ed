Imports System.IO
Imports Mono.Data.Sqlite

' Helpers of both test projects: the repository folder, temporary data folders, the empty
' database templates of the build and SQL on a data folder's files.
Friend Module TestHilfe

    ' the folder of Gesamt.slnx, found upwards from the test binaries
    Friend Function Projektordner() As String
        Projektordner = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(Projektordner, "Gesamt.slnx"))
            Projektordner = Path.GetDirectoryName(Projektordner.TrimEnd(Path.DirectorySeparatorChar))
        Loop
    End Function

    Friend Function NeuerOrdner() As String
        NeuerOrdner = Path.Combine(Path.GetTempPath(), "RENBEDORTest" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(NeuerOrdner)
    End Function

    ' Empty database that the build of a part makes from Datenbank/<NAME>.sql into its obj/Datenbank.
    Friend Function Vorlage(ByVal strName As String) As String
        Return Directory.GetDirectories(Path.Combine(Projektordner(), "src")).Select(Function(d) Path.Combine(d, "obj", "Datenbank", strName & ".fgd")).First(AddressOf File.Exists)
    End Function

    Friend Sub Ausfuehren(ByVal strPfad As String, ByVal strDatei As String, ByVal strSQL As String, ByVal ParamArray arrWerte() As Object)
        Using con As New SqliteConnection("Data Source=" & Path.Combine(strPfad, strDatei))
            con.Open()
            Using cmd As New SqliteCommand(strSQL, con)
                For Each objWert As Object In arrWerte
                    cmd.Parameters.AddWithValue(Nothing, objWert)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Friend Function Wert(ByVal strPfad As String, ByVal strDatei As String, ByVal strSQL As String, ByVal ParamArray arrWerte() As Object) As Object
        Using con As New SqliteConnection("Data Source=" & Path.Combine(strPfad, strDatei))
            con.Open()
            Using cmd As New SqliteCommand(strSQL, con)
                For Each objWert As Object In arrWerte
                    cmd.Parameters.AddWithValue(Nothing, objWert)
                Next
                Wert = cmd.ExecuteScalar()
            End Using
        End Using
    End Function

End Module

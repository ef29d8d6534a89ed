Module modExtractDB

    ''' <summary>
    ''' Writes the empty database template named strResource (a Byte() of My.Resources, e.g.
    ''' "FSVWB") into strPfad as strDatei. An existing file is overwritten; the callers only call it
    ''' when the file is missing and check for the file afterwards.
    ''' </summary>
    Public Sub MakeExtractDB(ByVal strResource As String, ByVal strPfad As String, ByVal strDatei As String)
        Try
            Dim bytDatenbank() As Byte = CType(My.Resources.ResourceManager.GetObject(strResource), Byte())
            System.IO.File.WriteAllBytes(System.IO.Path.Combine(strPfad, strDatei), bytDatenbank)
        Catch ex As Exception
        End Try
    End Sub

End Module

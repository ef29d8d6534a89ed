''' <summary>
''' Builds the eight Jet OLE DB connection strings kept in modGlobals, one read and one write string
''' for each of four database files in the given folder. It must run before any code opens a
''' connection through those globals. The folder is expected without a trailing backslash, since one
''' is inserted before each file name.
''' </summary>
Module modSetConnectionString

    ' setzt alle connectionstrings für die datenbank
    Public Sub SetConnectionString(ByVal strPfad As String)

        ' für die abfrage
        strConnectionRead = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Data Source='" & strPfad & "\RENBEDOR3.fgd';"
        ' Locking Mode=0 selects Jet page-level locking. The RENBEDOR3 read string sets no mode, so the
        ' provider default applies.
        strConnectionIndexRead = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\FSVIG.fgd';"
        strConnectionSeitenIndexRead = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\FSVIS.fgd';"
        strConnectionWBRead = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\FSVWB.fgd';"

        ' für die datensicherung
        strConnectionWrite = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\RENBEDOR3.fgd';"
        ' Apart from RENBEDOR3, each write string is identical to its read counterpart, so only
        ' the variable that is used tells them apart.
        strConnectionIndexWrite = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\FSVIG.fgd';"
        strConnectionSeitenIndexWrite = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\FSVIS.fgd';"
        strConnectionWBWrite = "Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:Database Password='<DB_PASSWORD>';Jet OLEDB:Database Locking Mode=0;Data Source='" & strPfad & "\FSVWB.fgd';"

    End Sub

End Module

''' <summary>
''' Connection strings shared across the service. They stay Nothing until SetConnectionString has
''' run with the folder path.
''' </summary>
Module modGlobals

    Public strConnectionRead As String ' verbindung zur datenbank
    Public strConnectionIndexRead As String ' verbindung zur datenbank
    Public strConnectionSeitenIndexRead As String
    Public strConnectionWBRead As String ' verbindung zur datenbank
    Public strConnectionWrite As String ' verbindung zur datenbank
    Public strConnectionIndexWrite As String ' verbindung zur datenbank
    Public strConnectionSeitenIndexWrite As String
    Public strConnectionWBWrite As String ' verbindung zur datenbank

End Module

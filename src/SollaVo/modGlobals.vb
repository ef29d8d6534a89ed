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

    ' Datenordner (ohne abschließendes "\") und Version dieser Software
    Public strSYSDBPfad As String = ""
    Public dblSoftwareVersion As Double = 1.0
    Public strSYSMachineID As String = ""

    ' Parameter des Updates (FenriZo)
    Public strSYSIDProduktgruppe As String = ""
    Public datPUBStichtag As Date
    Public datPUBLetzterStichtag As Date
    Public datPUBLizenzStichtag As Date
    Public strSYSKunde As String = ""
    Public strSYSOrt As String = ""
    Public strSYSLizenzkey As String = ""
    Public strSYSRegistrierkey As String = ""
    Public strSYSFreischaltkey As String = ""
    Public strSYSLizenzkeyZusatz As String = ""
    Public bolMakeMD5Lokal As Boolean = False
    Public dtUpdateLizenzenListe As DataTable

End Module

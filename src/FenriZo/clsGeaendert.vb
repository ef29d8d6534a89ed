''' <summary>
''' Meldet einem aufrufenden Formular nach dem Schließen eines Dialogs, ob und was geändert wurde.
''' IDHaupt "" heißt unverändert; sonst steht dort "Close" oder der gespeicherte Pfad.
''' </summary>
Public Class clsGeaendert
    Public IDHaupt As String

    ''' <summary>
    ''' Die Aufrufer übergeben vier Kennungen; gelesen wird nur IDHaupt (das erste Argument).
    ''' </summary>
    Public Sub New(ByVal strIDHaupt As String, ByVal strID2 As String, ByVal strID3 As String, ByVal strID4 As String)
        IDHaupt = strIDHaupt
    End Sub
End Class

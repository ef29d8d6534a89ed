''' <summary>
''' Hinweisfenster, solange eine längere Arbeit läuft (Text in lblNachrichten).
''' </summary>
Public Class frmSplash
End Class

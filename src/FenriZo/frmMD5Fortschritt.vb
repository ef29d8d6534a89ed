''' <summary>
''' Fortschritt der Prüfsummen der lokalen Dateien (pgbDetail, lblNachrichten).
''' </summary>
Public Class frmMD5Fortschritt
End Class

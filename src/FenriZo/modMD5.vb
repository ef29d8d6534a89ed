Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Prüfsumme einer Datei, wie sie der Update-Server in md5FGD liefert: 32 Zeichen Hex, klein.
''' </summary>
Module modMD5

    Public Function MD5FileHash(ByVal strDatei As String) As String
        Dim sbHash As New StringBuilder
        Using fsDatei As FileStream = File.OpenRead(strDatei)
            Using aktMD5 As MD5 = MD5.Create()
                For Each bytWert As Byte In aktMD5.ComputeHash(fsDatei)
                    sbHash.Append(bytWert.ToString("x2"))
                Next
            End Using
        End Using
        Return sbHash.ToString
    End Function

End Module

''' <summary>
''' Maps a date to a half-yearly cutoff (1 March or 1 September, 23:59:59), namely the cutoff one
''' step before the latest cutoff the date has reached.
''' </summary>
Module modLetzterStichtag

    Public Function GetLetzterStichtag(ByVal datStichtag As Date) As Date

        Dim datStichtag1 As Date
        Dim datStichtag2 As Date
        Dim strJahr As String

        strJahr = datStichtag.ToString("yyyy", New System.Globalization.DateTimeFormatInfo)
        datStichtag1 = Date.ParseExact(strJahr & "0301235959", "yyyyMMddHHmmss", New System.Globalization.DateTimeFormatInfo)
        datStichtag2 = Date.ParseExact(strJahr & "0901235959", "yyyyMMddHHmmss", New System.Globalization.DateTimeFormatInfo)

        ' A date in June of year Y has reached 1 March Y, so it yields 1 September of Y-1; a date
        ' of exactly 23:59:59 on 1 March counts as having reached that cutoff.
        If datStichtag < datStichtag1 Then
            GetLetzterStichtag = DateAdd(DateInterval.Year, -1, datStichtag1)
        ElseIf datStichtag < datStichtag2 Then
            GetLetzterStichtag = DateAdd(DateInterval.Year, -1, datStichtag2)
        Else
            ' Dates from the September cutoff onward yield the March cutoff of the same year.
            GetLetzterStichtag = datStichtag1
        End If

    End Function

End Module

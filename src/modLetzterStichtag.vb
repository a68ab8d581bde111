' Returns midnight on January 1 of the given date's year. It formats the year with invariant
' format info, appends 0101 and parses the result back.
Imports System.Globalization

Module modLetzterStichtag
    Public Function GetLetzterStichtag(ByVal datStichtag As Date) As Date
        Dim strStichtag As String
        Dim datAktStichtag As Date

        'Create the various formatters we'll use.
        strStichtag = datStichtag.ToString("yyyy", New DateTimeFormatInfo())
        datAktStichtag = Date.ParseExact(strStichtag & "0101", "yyyyMMdd", New DateTimeFormatInfo())

        Return datAktStichtag

    End Function

End Module

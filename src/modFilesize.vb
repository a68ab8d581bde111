''' <summary>
''' Turns a byte count into a display string, either scaled step by step up to GB with two decimals
''' (GetFileSize) or as a rounded whole number of kilobytes (GetFileSizeKB); neither function
''' throws, and both fall back to their preset default text on an exception.
''' </summary>
Module modFilesize

    ''' <summary>
    ''' Divides by 1024 at most three times and stops at the first unit where the value is no longer
    ''' above 1024; for example, 1536 gives 1.5 and "1.50 kB", while exactly 1024 stays "1024.00
    ''' Byte" because the test is strictly greater.
    ''' </summary>
    Public Function GetFileSize(intFilesize As Long) As String

        Dim strIntFileSize As String = "0 kb"
        Try
            Dim intSize As Double = intFilesize
            If intSize > 1024 Then
                intSize = intSize / 1024
            Else
                strIntFileSize = Format(intSize, "#0.00 Byte")
                ' GoTo leaves the Try block straight for the return; the separator and digit
                ' grouping follow the current culture.
                GoTo raus
            End If
            If intSize > 1024 Then
                intSize = intSize / 1024
            Else
                strIntFileSize = Format(intSize, "#0.00 kB")
                GoTo raus
            End If
            If intSize > 1024 Then
                intSize = intSize / 1024
            Else
                strIntFileSize = Format(intSize, "#0.00 MB")
                GoTo raus
            End If
            ' Reached only after three divisions, so sizes from terabytes upward also end in GB,
            ' for example 2048.00 GB.
            strIntFileSize = Format(intSize, "#0.00 GB")
        Catch ex As Exception

        End Try
raus:
        Return strIntFileSize

    End Function

    ''' <summary>
    ''' Divides at most once, so every size above 1024 bytes is shown in kB, rounded to a whole
    ''' number with digit grouping and negatives in parentheses; for example, 5000000 gives
    ''' 4882.8125, shown as "4,883 kB" with English number formatting.
    ''' </summary>
    Public Function GetFileSizeKB(intFilesize As Long) As String

        Dim strIntFileSize As String = "0 kB"
        Try
            Dim intSize As Double = intFilesize
            If intSize > 1024 Then
                intSize = intSize / 1024
                strIntFileSize = FormatNumber(intSize, 0, TriState.True, TriState.True, TriState.True) + " kB"
            Else
                strIntFileSize = FormatNumber(intSize, 0, TriState.True, TriState.True, TriState.True) + " Byte"
            End If
        Catch ex As Exception

        End Try
        Return strIntFileSize

    End Function

End Module

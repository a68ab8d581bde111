Module StringExtensions

    ''' <summary>
    ''' Fügt bei gefundenem oldValue ein Bold-Tag davor und dahinter ein.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ReplaceZCHtmlBig(ByVal originalString As String, ByVal oldValue As String, ByVal comparisonType As StringComparison) As String

        Dim mesIndex As Integer = 0
        ' ------------------------------------------------------------------------------------------------------------- 
        ' Schleife: Prüfen ob im Original-String (originalString) der zu suchende Begriff (oldValue) vorhanden ist 
        ' ------------------------------------------------------------------------------------------------------------- 
        Do While (True)

            ' oldValue must not be empty. An empty value matches at every index, so the search
            ' never returns -1.
            mesIndex = originalString.IndexOf(oldValue, mesIndex, comparisonType)

            ' ------------------------------------------------------------------------------------------------------------- 
            ' Gefundenen Wert um Bold-Tag ergänzen; Orig-String ausgeben; Rückgabe-String ausgeben 
            ' -------------------------------------------------------------------------------------------------------------
            If (mesIndex = -1) Then
                Exit Do
            End If

            ' The hit is taken from the original text, so its case is kept when the comparison
            ' ignores case.
            Dim hitString As String = originalString.Substring(mesIndex, oldValue.Length)
            hitString = "<b>" + hitString + "</b>"
            originalString = originalString.Substring(0, mesIndex) + hitString + originalString.Substring(mesIndex + oldValue.Length)
            ' The search resumes after the inserted tags, so tags and hits are not matched again.
            ' For example, "abcab" with "ab" becomes "<b>ab</b>c<b>ab</b>".
            mesIndex = mesIndex + hitString.Length
        Loop

        Return originalString
    End Function

End Module

''' <summary>
''' Decides whether a printer name looks like a PDF printer by searching it for known name
''' fragments.
''' </summary>
Module modCheckPDFPrinter

    Function CheckPDFPrinter(ByVal strDrucker As String) As Boolean
        Dim boolRet As Boolean = True
        Dim boolHit As Boolean = False
        Dim strDruckerName() As String = New String() {"ADOBE", "PDF", "FREEPDF"}
        Dim Names As String

        strDrucker = UCase(strDrucker)

        For Each Names In strDruckerName
            ' InStr returns the match position, and any nonzero position counts as True. "Office
            ' Pdf Writer" becomes "OFFICE PDF WRITER" and matches "PDF", while an empty name
            ' matches nothing.
            If InStr(strDrucker, Names, CompareMethod.Text) Then
                boolHit = True
            End If
        Next

        If boolHit = True Then
            boolRet = True
        Else
            boolRet = False
        End If

        Return boolRet

    End Function

End Module

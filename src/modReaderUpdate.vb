''' <summary>
''' Converts dotted version strings into Long values so versions can be compared as plain numbers.
''' Both functions use the same weighting, and the order of the results matches version order only
''' while the second and third parts stay below 100.
''' </summary>
Module modReaderUpdate

    ''' <summary>
    ''' For "2.5.13" the loop gives 2*10000 + 5*100 + 13 = 20513. A part that CLng cannot convert
    ''' raises an exception to the caller.
    ''' </summary>
    Public Function MakeMySoftwareVersion(ByVal strAktMyVersion As String) As Long
        Dim MySoftwareVersionArry() As String
        Dim MyStringArry As String
        Dim MyZahl1 As Long
        Dim MyZahl2 As Long
        Dim MyZahl3 As Long
        Dim MyIndex As Long
        Dim MyResult As Long

        MySoftwareVersionArry = Split(strAktMyVersion, ".")
        MyStringArry = ""
        MyZahl1 = 0
        MyZahl2 = 0
        MyZahl3 = 0
        MyResult = 0
        MyIndex = 1

        For Each MyStringArry In MySoftwareVersionArry
            Select Case MyIndex
                Case 1
                    MyZahl1 = CLng(MyStringArry) * 10000
                Case 2
                    MyZahl2 = CLng(MyStringArry) * 100
                Case 3
                    MyZahl3 = CLng(MyStringArry)
            End Select
            MyIndex = MyIndex + 1
        Next

        MyResult = MyZahl1 + MyZahl2 + MyZahl3

        Return MyResult
    End Function

    Public Function MakeServerSoftwareVersion(ByVal strAktServerVersion As String) As Long
        Dim strServerSoftwareVersionArry() As String
        Dim strStringArry As String
        Dim lngZahl1 As Long
        Dim lngZahl2 As Long
        Dim lngZahl3 As Long
        Dim lngIndex As Long
        Dim lngResult As Long

        strServerSoftwareVersionArry = Split(strAktServerVersion, ".")
        strStringArry = ""
        lngZahl1 = 0
        lngZahl2 = 0
        lngZahl3 = 0
        lngResult = 0
        lngIndex = 1

        For Each strStringArry In strServerSoftwareVersionArry
            Select Case lngIndex
                Case 1
                    lngZahl1 = CLng(strStringArry) * 10000
                Case 2
                    lngZahl2 = CLng(strStringArry) * 100
                Case 3
                    lngZahl3 = CLng(strStringArry)
            End Select
            lngIndex = lngIndex + 1
        Next

        lngResult = lngZahl1 + lngZahl2 + lngZahl3

        Return lngResult
    End Function

End Module

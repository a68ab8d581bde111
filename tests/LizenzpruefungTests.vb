Imports SeltaTia

''' <summary>
''' The licence check stays in force: the key cipher is not in the sources, so the program's own
''' checks refuse every key with their messages; the machine ID stays the same.
''' </summary>
Public Class LizenzpruefungTests

    <Fact>
    Public Sub MaschinenIDIstNumerischUndBleibtGleich()
        Dim strID As String = GetMachineID()
        Assert.True(IsNumeric(strID))
        Assert.Equal(strID, GetMachineID())
    End Sub

    <Fact>
    Public Sub AppLizenzMitErfundenenSchluesselnWirdAbgelehnt()
        Dim aktDetail = modAppLizenz.GetAppLizenzGesamtDetail("Muster GmbH", "Köln", "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY", "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY", "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY")
        Assert.False(aktDetail.bolGueltig)
        Assert.Equal("Ungültiger Lizenzschlüssel!" & vbNewLine & "Ungültiger Aktivierungsschlüssel!" & vbNewLine & "Ungültiger Freischaltschlüssel!" & vbNewLine, aktDetail.strMeldung)
        Assert.Equal("Ungültiger AppLizenzschlüssel!", modAppLizenz.MakeAppRegistrierkey("Muster GmbH", "Köln", "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY").strMeldung)
    End Sub

    <Fact>
    Public Sub AbolizenzOhneSchluesselWirdAbgelehnt()
        Dim aktDetail = modLizenz.GetLizenzGesamtDetail("Muster GmbH", "Köln", "", "", "", "")
        Assert.False(aktDetail.bolGueltig)
        Assert.NotEqual("", aktDetail.strMeldung)
    End Sub
End Class

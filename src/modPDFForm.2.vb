Imports System.Windows.Forms

Partial Module modPDFForm

    ''' <summary>
    ''' Opens a document in a new frmPDF window of the main window. strKey is "IDArtikel|ArtikelDatei"
    ''' (or a bare file name of the data folder); an article without a valid licence is refused.
    ''' </summary>
    Public Sub OpenPDF(ByVal strKey As String, ByVal strTitel As String, ByVal parentForm As Form, ByVal bolOhnePasswort As Boolean)
        OpenPDFSuchen(strKey, strTitel, parentForm, "", bolOhnePasswort)
    End Sub

    ''' <summary>
    ''' Like OpenPDF, with a search text that the window highlights. An open window of the same
    ''' article takes the new search instead.
    ''' </summary>
    Public Sub OpenPDFSuchen(ByVal strKey As String, ByVal strTitel As String, ByVal parentForm As Form, ByVal strSuchen As String, Optional ByVal bolOhnePasswort As Boolean = False)
        Dim strIDArtikel As String = ""
        Dim strDatei As String = strKey
        If InStr(strKey, "|") > 0 Then
            strIDArtikel = Split(strKey, "|")(0)
            strDatei = Split(strKey, "|")(1)
        End If

        If strIDArtikel <> "" Then
            Dim aktLizenzPDFDaten As LizenzPDFDaten = GetArtikelLizenzPDFDaten(strIDArtikel)
            If aktLizenzPDFDaten.bolGueltig = False Then
                ShowMSGBoxKeineLizenz(parentForm, aktLizenzPDFDaten.strIDINTProduktgruppe, strIDArtikel)
                Exit Sub
            End If

            If strSuchen <> "" Then
                For Each aktForm As Form In parentForm.MdiChildren
                    If TypeOf aktForm Is frmPDF AndAlso CType(aktForm, frmPDF).strIDArtikel = strIDArtikel Then
                        CType(aktForm, frmPDF).strSuchen = strSuchen
                        CType(aktForm, frmPDF).MakeSuchen()
                        aktForm.Activate()
                        Exit Sub
                    End If
                Next
            End If
        End If

        ShowPDF(strSYSDBPfad, strDatei, strIDArtikel, strSuchen, strTitel, parentForm, bolOhnePasswort)
    End Sub

    ''' <summary>
    ''' Opens the help document that ships beside the program.
    ''' </summary>
    Public Sub OpenHilfePDF(ByVal parentForm As Form, ByVal bolOhnePasswort As Boolean)
        ShowPDF(Application.StartupPath, "Hilfe.pdf", "", "", "Hilfe", parentForm, bolOhnePasswort)
    End Sub

    ''' <summary>
    ''' Hands the document to a new frmPDF through the strAktPDF… values; the main window stays
    ''' disabled under the splash until the window's start timer has loaded the document.
    ''' </summary>
    Friend Sub ShowPDF(ByVal strPfad As String, ByVal strDatei As String, ByVal strIDArtikel As String, ByVal strSuchen As String, ByVal strTitel As String, ByVal parentForm As Form, ByVal bolOhnePasswort As Boolean)
        If modGlobals.bolAktDruck = True Then
            MsgBox("Es wird ein Dokument gedruckt!" & vbNewLine & vbNewLine & "Bitte warten Sie den vorhergehenden Druckauftrag ab.", MsgBoxStyle.Information, "MISALOR Reader")
            Exit Sub
        End If

        strAktPDFName = strDatei
        strAktPDFPfad = strPfad
        strAktPDFIDArtikel = strIDArtikel
        strAktPDFSuchen = strSuchen
        bolAktPDFOhnePasswort = bolOhnePasswort
        bolAktPDFGetOpen = True

        aktfrmHaupt.Enabled = False
        aktfrmHaupt.SuspendLayout()
        OpenSplashScreenBGW()

        Dim frmNeu As New frmPDF
        frmNeu.Text = strTitel
        frmNeu.MdiParent = parentForm
        frmNeu.Show()
    End Sub

End Module

Imports System.Reflection
Imports System.Windows.Forms
Imports SeltaTia
Imports SeltaTia.modGlobals

''' <summary>
''' The document window frmPDF and the dialogs around it. Each test begins behind the article
''' licence check: the data a start loads (MakeStart) with the product group rows as a passed
''' licence check leaves them, then ShowPDF as OpenPDF calls it.
''' </summary>
Public Class DokumentTests
    Implements IDisposable

    Private ReadOnly strPfad As String

    Public Sub New()
        strPfad = TestData.MakeDataFolder()
        strSYSDBPfad = strPfad
        strConnectionRead = Verbindung("MISALOR2") : strConnectionWrite = strConnectionRead
        strConnectionIndexRead = Verbindung("FGSVIG") : strConnectionIndexWrite = strConnectionIndexRead
        strConnectionSeitenIndexRead = Verbindung("FGSVIS") : strConnectionSeitenIndexWrite = strConnectionSeitenIndexRead
        ' the tables InitializeData creates before the first load
        For Each f In GetType(frmHaupt).Assembly.GetType("SeltaTia.modGlobals").GetFields()
            If f.FieldType Is GetType(DataTable) Then f.SetValue(Nothing, New DataTable)
            If f.FieldType Is GetType(DataSet) Then f.SetValue(Nothing, New DataSet)
        Next
        aktfrmHaupt = New frmHaupt
        ' the main window shows without its start sequence (the licence dialogs of a start)
        GetType(frmHaupt).GetField("bolFirsttime", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(aktfrmHaupt, False)
        aktfrmHaupt.Show()
        Assert.Equal("", SeltaTia.modDaten.MakeStart())
        For Each r As DataRow In dtProduktgruppen.Rows
            r("Gueltig") = True : r("Drucken") = True : r("PDFTextKopieren") = True
        Next
        bolAktDruck = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In aktfrmHaupt.MdiChildren
            f.Close()
        Next
        aktfrmHaupt.Dispose()
        Application.DoEvents()
    End Sub

    Private Function Verbindung(strDB As String) As String
        Return "Provider='Microsoft.Jet.OLEDB.4.0';Data Source='" & strPfad & "\" & strDB & ".fgd';"
    End Function

    ''' <summary>Opens a document as OpenPDF does once the licence check passed.</summary>
    Private Function Oeffnen(strDatei As String, strIDArtikel As String, Optional strSuchen As String = "") As frmPDF
        modPDFForm.ShowPDF(strPfad, strDatei, strIDArtikel, strSuchen, "100 ZTV Asphalt", aktfrmHaupt, False)
        Warten(Function() Not bolAktPDFGetOpen)
        Return aktfrmHaupt.MdiChildren.OfType(Of frmPDF).Last()
    End Function

    Private Shared Sub Warten(bedingung As Func(Of Boolean))
        Dim bis = Now.AddSeconds(20)
        While Not bedingung() AndAlso Now < bis
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(bedingung())
    End Sub

    Private Shared Function Teil(Of T As Control)(frm As Form, strName As String) As T
        Return CType(frm.Controls.Find(strName, True)(0), T)
    End Function

    Private Shared Sub Rufe(frm As Object, strName As String, ParamArray args As Object())
        frm.GetType().GetMethod(strName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(frm, args)
    End Sub

    <Fact>
    Public Sub DokumentOeffnenZeigtSeitenUndTitel()
        Dim frm = Oeffnen("A1.pdf", "A-1")
        Assert.Equal("100 ZTV Asphalt", frm.Text)
        Assert.Equal("1 von 2", Teil(Of Control)(frm, "txtSeitenanzahl").Text)
        Assert.Equal("ZTV Asphalt", frm.txtTitel.Text)
        Assert.True(aktfrmHaupt.Enabled)
    End Sub

End Class

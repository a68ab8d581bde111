Namespace My

    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses

            ' die eingebetteten Assemblies laden
            EmbeddedAssembly.Load("SeltaTia.C1.C1Excel.4.dll", "C1.C1Excel.4.dll")
            EmbeddedAssembly.Load("SeltaTia.C1.C1Pdf.4.dll", "C1.C1Pdf.4.dll")
            EmbeddedAssembly.Load("SeltaTia.C1.C1Report.4.dll", "C1.C1Report.4.dll")
            EmbeddedAssembly.Load("SeltaTia.C1.C1Word.4.dll", "C1.C1Word.4.dll")
            EmbeddedAssembly.Load("SeltaTia.C1.C1Zip.4.dll", "C1.C1Zip.4.dll")
            EmbeddedAssembly.Load("SeltaTia.C1.Win.4.dll", "C1.Win.4.dll")
            EmbeddedAssembly.Load("SeltaTia.C1.Win.BarCode.4.dll", "C1.Win.BarCode.4.dll")
            EmbeddedAssembly.Load("SeltaTia.C1.Win.C1BarCode.4.dll", "C1.Win.C1BarCode.4.dll")
            EmbeddedAssembly.Load("SeltaTia.C1.Win.C1Document.4.dll", "C1.Win.C1Document.4.dll")
            EmbeddedAssembly.Load("SeltaTia.C1.Win.C1DX.4.dll", "C1.Win.C1DX.4.dll")
            EmbeddedAssembly.Load("SeltaTia.C1.Win.C1Report.4.dll", "C1.Win.C1Report.4.dll")
            EmbeddedAssembly.Load("SeltaTia.C1.Win.ImportServices.4.dll", "C1.Win.ImportServices.4.dll")

            EmbeddedAssembly.Load("SeltaTia.Infragistics4.Shared.v19.1.dll", "Infragistics4.Shared.v19.1.dll")
            EmbeddedAssembly.Load("SeltaTia.Infragistics4.Win.Misc.v19.1.dll", "Infragistics4.Win.Misc.v19.1.dll")
            EmbeddedAssembly.Load("SeltaTia.Infragistics4.Win.UltraWinEditors.v19.1.dll", "Infragistics4.Win.UltraWinEditors.v19.1.dll")
            EmbeddedAssembly.Load("SeltaTia.Infragistics4.Win.UltraWinExplorerBar.v19.1.dll", "Infragistics4.Win.UltraWinExplorerBar.v19.1.dll")
            EmbeddedAssembly.Load("SeltaTia.Infragistics4.Win.UltraWinGrid.v19.1.dll", "Infragistics4.Win.UltraWinGrid.v19.1.dll")
            EmbeddedAssembly.Load("SeltaTia.Infragistics4.Win.UltraWinMaskedEdit.v19.1.dll", "Infragistics4.Win.UltraWinMaskedEdit.v19.1.dll")
            EmbeddedAssembly.Load("SeltaTia.Infragistics4.Win.UltraWinSchedule.v19.1.dll", "Infragistics4.Win.UltraWinSchedule.v19.1.dll")
            EmbeddedAssembly.Load("SeltaTia.Infragistics4.Win.UltraWinStatusBar.v19.1.dll", "Infragistics4.Win.UltraWinStatusBar.v19.1.dll")
            EmbeddedAssembly.Load("SeltaTia.Infragistics4.Win.UltraWinTabbedMdi.v19.1.dll", "Infragistics4.Win.UltraWinTabbedMdi.v19.1.dll")
            EmbeddedAssembly.Load("SeltaTia.Infragistics4.Win.UltraWinTabControl.v19.1.dll", "Infragistics4.Win.UltraWinTabControl.v19.1.dll")
            EmbeddedAssembly.Load("SeltaTia.Infragistics4.Win.UltraWinToolbars.v19.1.dll", "Infragistics4.Win.UltraWinToolbars.v19.1.dll")
            EmbeddedAssembly.Load("SeltaTia.Infragistics4.Win.UltraWinTree.v19.1.dll", "Infragistics4.Win.UltraWinTree.v19.1.dll")
            EmbeddedAssembly.Load("SeltaTia.Infragistics4.Win.v19.1.dll", "Infragistics4.Win.v19.1.dll")

            EmbeddedAssembly.Load("SeltaTia.O2S.Components.PDF4NET.dll", "O2S.Components.PDF4NET.dll")
            EmbeddedAssembly.Load("SeltaTia.O2S.Components.PDFRender4NET.dll", "O2S.Components.PDFRender4NET.dll")
            EmbeddedAssembly.Load("SeltaTia.O2S.Components.PDFView4NET.dll", "O2S.Components.PDFView4NET.dll")
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.frmHaupt
        End Sub
    End Class
End Namespace

Partial Class frmHaupt
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabMenuZVS As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Private WithEvents tvArchiv As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents panInhaltBackZVS As System.Windows.Forms.Panel
    Friend WithEvents butOeffnenArchiv As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ImageListTreeView1 As System.Windows.Forms.ImageList
    Friend WithEvents splitDokuTop As Infragistics.Win.Misc.UltraSplitter
    Friend WithEvents lblVolltextEinstellungen As System.Windows.Forms.Label
    Friend WithEvents chkSearchSnippet As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkSearchHaeufigkeit As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkSearchNurImTitel As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents butSchlieszenArchiv As Infragistics.Win.Misc.UltraButton
End Class

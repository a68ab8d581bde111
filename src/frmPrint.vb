Public Class frmPrint
    ''' <summary>
    ''' Must be assigned before the form is shown, because Load reads its Document.
    ''' </summary>
    Public c1Report As C1.C1Report.C1Report

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        C1PrintPreview1.Document = c1Report.Document
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.MISALORIcon
    End Sub
End Class

Partial Public Class frmPDF
    Inherits System.Windows.Forms.Form

End Class

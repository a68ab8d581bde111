<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMD5Fortschritt
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblNachrichten As System.Windows.Forms.Label
    Friend WithEvents pgbDetail As Infragistics.Win.UltraWinProgressBar.UltraProgressBar

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblNachrichten = New System.Windows.Forms.Label()
        Me.pgbDetail = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.SuspendLayout()
        '
        'lblNachrichten
        '
        Me.lblNachrichten.BackColor = System.Drawing.Color.Transparent
        Me.lblNachrichten.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNachrichten.ForeColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.lblNachrichten.Location = New System.Drawing.Point(10, 73)
        Me.lblNachrichten.Name = "lblNachrichten"
        Me.lblNachrichten.Size = New System.Drawing.Size(428, 31)
        Me.lblNachrichten.TabIndex = 338
        Me.lblNachrichten.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pgbDetail
        '
        Me.pgbDetail.Location = New System.Drawing.Point(13, 132)
        Me.pgbDetail.Name = "pgbDetail"
        Me.pgbDetail.Size = New System.Drawing.Size(425, 23)
        Me.pgbDetail.TabIndex = 339
        Me.pgbDetail.Text = "Seite [Completed] von [Range] Seiten eingelesen"
        '
        'frmMD5Fortschritt
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = Global.SeltaTia.My.Resources.Resources.picBackgroundMISALOR_450_200
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(450, 200)
        Me.ControlBox = False
        Me.Controls.Add(Me.pgbDetail)
        Me.Controls.Add(Me.lblNachrichten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmMD5Fortschritt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSplash"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
End Class

Imports Infragistics.Win.Misc
Imports Infragistics.Win
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateInfo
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblReaderVersion As System.Windows.Forms.Label
    Friend WithEvents butBeenden As UltraButton
    Friend WithEvents chkErinnerung As System.Windows.Forms.CheckBox
    Friend WithEvents butJa As Infragistics.Win.Misc.UltraButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblReaderVersion = New System.Windows.Forms.Label
        Me.butBeenden = New Infragistics.Win.Misc.UltraButton
        Me.chkErinnerung = New System.Windows.Forms.CheckBox
        Me.butJa = New Infragistics.Win.Misc.UltraButton
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(12, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(410, 74)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Das Inhaltsverzeichnis und der Stand der Daten entsprechen nur bei durchgehenden," & _
            " vollständigen und korrekten Updates den MISALOR-Daten!"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(13, 191)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(409, 24)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Wollen sie ein Datenupdate Online durchführen?"
        '
        'lblReaderVersion
        '
        Me.lblReaderVersion.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReaderVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(89, Byte), Integer), CType(CType(171, Byte), Integer))
        Me.lblReaderVersion.Location = New System.Drawing.Point(12, 68)
        Me.lblReaderVersion.Name = "lblReaderVersion"
        Me.lblReaderVersion.Size = New System.Drawing.Size(410, 24)
        Me.lblReaderVersion.TabIndex = 69
        Me.lblReaderVersion.Text = "MISALOR Reader V"
        '
        'butBeenden
        '
        Appearance10.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance10.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butBeenden.Appearance = Appearance10
        Me.butBeenden.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butBeenden.Location = New System.Drawing.Point(358, 235)
        Me.butBeenden.Name = "butBeenden"
        Me.butBeenden.ShowFocusRect = False
        Me.butBeenden.Size = New System.Drawing.Size(64, 32)
        Me.butBeenden.TabIndex = 71
        Me.butBeenden.TabStop = False
        Me.butBeenden.Text = "Nein"
        '
        'chkErinnerung
        '
        Me.chkErinnerung.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkErinnerung.ForeColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.chkErinnerung.Location = New System.Drawing.Point(13, 243)
        Me.chkErinnerung.Name = "chkErinnerung"
        Me.chkErinnerung.Size = New System.Drawing.Size(264, 24)
        Me.chkErinnerung.TabIndex = 73
        Me.chkErinnerung.Text = "Ich will nicht mehr erinnert werden."
        '
        'butJa
        '
        Appearance11.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance11.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.butJa.Appearance = Appearance11
        Me.butJa.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.butJa.Location = New System.Drawing.Point(286, 235)
        Me.butJa.Name = "butJa"
        Me.butJa.ShowFocusRect = False
        Me.butJa.Size = New System.Drawing.Size(64, 32)
        Me.butJa.TabIndex = 74
        Me.butJa.TabStop = False
        Me.butJa.Text = "Ja"
        '
        'frmUpdateInfo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.picBackgroundMISALOR_450_300
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(450, 300)
        Me.Controls.Add(Me.butJa)
        Me.Controls.Add(Me.lblReaderVersion)
        Me.Controls.Add(Me.chkErinnerung)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.butBeenden)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmUpdateInfo"
        Me.Text = "Info"
        Me.ResumeLayout(False)

    End Sub

End Class

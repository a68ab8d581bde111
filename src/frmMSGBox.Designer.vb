<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMSGBox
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
    Friend WithEvents chkErinnerung As System.Windows.Forms.CheckBox
    Friend WithEvents butOK As Infragistics.Win.Misc.UltraButton

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents lblNachrichten As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.lblNachrichten = New System.Windows.Forms.Label
        Me.chkErinnerung = New System.Windows.Forms.CheckBox
        Me.butOK = New Infragistics.Win.Misc.UltraButton
        Me.SuspendLayout()
        '
        'lblNachrichten
        '
        Me.lblNachrichten.BackColor = System.Drawing.Color.Transparent
        Me.lblNachrichten.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNachrichten.Location = New System.Drawing.Point(10, 79)
        Me.lblNachrichten.Name = "lblNachrichten"
        Me.lblNachrichten.Size = New System.Drawing.Size(428, 73)
        Me.lblNachrichten.TabIndex = 2
        Me.lblNachrichten.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkErinnerung
        '
        Me.chkErinnerung.BackColor = System.Drawing.Color.Transparent
        Me.chkErinnerung.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkErinnerung.ForeColor = System.Drawing.Color.Black
        Me.chkErinnerung.Location = New System.Drawing.Point(13, 164)
        Me.chkErinnerung.Name = "chkErinnerung"
        Me.chkErinnerung.Size = New System.Drawing.Size(204, 24)
        Me.chkErinnerung.TabIndex = 326
        Me.chkErinnerung.TabStop = False
        Me.chkErinnerung.Text = "nicht mehr anzeigen."
        Me.chkErinnerung.UseVisualStyleBackColor = False
        '
        'butOK
        '
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.butOK.Appearance = Appearance1
        Me.butOK.BackColorInternal = System.Drawing.Color.Transparent
        Me.butOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butOK.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOK.ImageSize = New System.Drawing.Size(24, 24)
        Me.butOK.Location = New System.Drawing.Point(371, 155)
        Me.butOK.Name = "butOK"
        Me.butOK.ShowFocusRect = False
        Me.butOK.Size = New System.Drawing.Size(67, 33)
        Me.butOK.TabIndex = 363
        Me.butOK.Text = "OK"
        '
        'frmMSGBox
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = Global.SeltaTia.My.Resources.Resources.picBackgroundMISALOR_450_200
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(450, 200)
        Me.ControlBox = False
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.chkErinnerung)
        Me.Controls.Add(Me.lblNachrichten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmMSGBox"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bitte Warten"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
End Class

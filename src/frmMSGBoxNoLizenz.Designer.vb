<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMSGBoxNoLizenz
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
    Friend WithEvents butOK As Infragistics.Win.Misc.UltraButton

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkShop As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents lblNachrichten As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.lblNachrichten = New System.Windows.Forms.Label()
        Me.butOK = New Infragistics.Win.Misc.UltraButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lnkShop = New System.Windows.Forms.LinkLabel()
        Me.lnkEmail = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'lblNachrichten
        '
        Me.lblNachrichten.BackColor = System.Drawing.Color.Transparent
        Me.lblNachrichten.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNachrichten.Location = New System.Drawing.Point(50, 119)
        Me.lblNachrichten.Name = "lblNachrichten"
        Me.lblNachrichten.Size = New System.Drawing.Size(488, 100)
        Me.lblNachrichten.TabIndex = 2
        Me.lblNachrichten.Text = "Vielen Dank für Ihr Interesse." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Leider haben Sie f" & _
            "ür dieses Produkt noch keine Lizenz aktiviert." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Lizenzen erh" & _
            "alten Sie in unserem Shop unter"
        Me.lblNachrichten.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butOK
        '
        Appearance5.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance5.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance5.TextHAlignAsString = "Center"
        Appearance5.TextVAlignAsString = "Middle"
        Me.butOK.Appearance = Appearance5
        Me.butOK.BackColorInternal = System.Drawing.Color.Transparent
        Me.butOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butOK.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOK.ImageSize = New System.Drawing.Size(24, 24)
        Me.butOK.Location = New System.Drawing.Point(521, 375)
        Me.butOK.Name = "butOK"
        Me.butOK.ShowFocusRect = False
        Me.butOK.Size = New System.Drawing.Size(67, 33)
        Me.butOK.TabIndex = 363
        Me.butOK.Text = "OK"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(50, 269)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(488, 29)
        Me.Label1.TabIndex = 364
        Me.Label1.Text = "oder wir helfen Ihnen gerne unter "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkShop
        '
        Me.lnkShop.BackColor = System.Drawing.Color.Transparent
        Me.lnkShop.DisabledLinkColor = System.Drawing.Color.Black
        Me.lnkShop.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.lnkShop.LinkColor = System.Drawing.Color.Black
        Me.lnkShop.Location = New System.Drawing.Point(50, 229)
        Me.lnkShop.Name = "lnkShop"
        Me.lnkShop.Size = New System.Drawing.Size(351, 20)
        Me.lnkShop.TabIndex = 365
        Me.lnkShop.TabStop = True
        Me.lnkShop.Text = "http://www.shop.example"
        '
        'lnkEmail
        '
        Me.lnkEmail.BackColor = System.Drawing.Color.Transparent
        Me.lnkEmail.DisabledLinkColor = System.Drawing.Color.Black
        Me.lnkEmail.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.lnkEmail.LinkColor = System.Drawing.Color.Black
        Me.lnkEmail.Location = New System.Drawing.Point(50, 313)
        Me.lnkEmail.Name = "lnkEmail"
        Me.lnkEmail.Size = New System.Drawing.Size(351, 20)
        Me.lnkEmail.TabIndex = 366
        Me.lnkEmail.TabStop = True
        Me.lnkEmail.Text = "reader@shop.example"
        Me.lnkEmail.VisitedLinkColor = System.Drawing.Color.Purple
        '
        'frmMSGBoxNoLizenz
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = Global.SeltaTia.My.Resources.Resources.picBackgroundMISALOR_600_420
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.ControlBox = False
        Me.Controls.Add(Me.lnkEmail)
        Me.Controls.Add(Me.lnkShop)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.lblNachrichten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmMSGBoxNoLizenz"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bitte Warten"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class

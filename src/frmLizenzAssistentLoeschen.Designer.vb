<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLizenzAssistentLoeschen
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.tabSeite01 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.dgLizenzen = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.butTab1Abbruch = New Infragistics.Win.Misc.UltraButton()
        Me.lblTab1Lizenzschluessel = New Infragistics.Win.Misc.UltraLabel()
        Me.butTab1Proxy = New Infragistics.Win.Misc.UltraButton()
        Me.butTab1Weiter = New Infragistics.Win.Misc.UltraButton()
        Me.tabSeite02 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.lblTab2Produktgruppe = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTab2Produktgruppe = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.butTab2Abbruch = New Infragistics.Win.Misc.UltraButton()
        Me.lblTab2Lizenzkey = New Infragistics.Win.Misc.UltraLabel()
        Me.lblTab2Ort = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTab2Ort = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtTab2Name = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblTab2Kundenname = New Infragistics.Win.Misc.UltraLabel()
        Me.txtTab2Lizenzkey = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.butTab2Aktivieren = New Infragistics.Win.Misc.UltraButton()
        Me.tabGesamt = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.timStart = New System.Windows.Forms.Timer(Me.components)
        Me.tabSeite01.SuspendLayout()
        CType(Me.dgLizenzen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSeite02.SuspendLayout()
        CType(Me.txtTab2Produktgruppe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTab2Ort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTab2Name, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTab2Lizenzkey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGesamt.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabSeite01
        '
        Me.tabSeite01.Controls.Add(Me.dgLizenzen)
        Me.tabSeite01.Controls.Add(Me.butTab1Abbruch)
        Me.tabSeite01.Controls.Add(Me.lblTab1Lizenzschluessel)
        Me.tabSeite01.Controls.Add(Me.butTab1Proxy)
        Me.tabSeite01.Controls.Add(Me.butTab1Weiter)
        Me.tabSeite01.Location = New System.Drawing.Point(1, 51)
        Me.tabSeite01.Name = "tabSeite01"
        Me.tabSeite01.Size = New System.Drawing.Size(598, 308)
        '
        'dgLizenzen
        '
        Me.dgLizenzen.DisplayLayout.InterBandSpacing = 10
        Me.dgLizenzen.DisplayLayout.Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.None
        Me.dgLizenzen.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgLizenzen.DisplayLayout.RowConnectorColor = System.Drawing.Color.FromArgb(168, 167, 191)
        Me.dgLizenzen.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.dgLizenzen.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgLizenzen.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgLizenzen.DisplayLayout.UseFixedHeaders = True
        Me.dgLizenzen.Location = New System.Drawing.Point(72, 38)
        Me.dgLizenzen.Name = "dgLizenzen"
        Me.dgLizenzen.Size = New System.Drawing.Size(440, 181)
        Me.dgLizenzen.TabIndex = 370
        '
        'butTab1Abbruch
        '
        Appearance1.FontData.Name = "Verdana"
        Appearance1.Image = My.Resources.butAbbrechen
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.butTab1Abbruch.Appearance = Appearance1
        Me.butTab1Abbruch.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1Abbruch.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1Abbruch.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab1Abbruch.Location = New System.Drawing.Point(162, 242)
        Me.butTab1Abbruch.Name = "butTab1Abbruch"
        Me.butTab1Abbruch.ShowFocusRect = False
        Me.butTab1Abbruch.Size = New System.Drawing.Size(107, 42)
        Me.butTab1Abbruch.TabIndex = 367
        Me.butTab1Abbruch.Text = "Abbrechen"
        '
        'lblTab1Lizenzschluessel
        '
        Appearance2.TextHAlignAsString = "Left"
        Me.lblTab1Lizenzschluessel.Appearance = Appearance2
        Me.lblTab1Lizenzschluessel.AutoSize = True
        Me.lblTab1Lizenzschluessel.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab1Lizenzschluessel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab1Lizenzschluessel.Location = New System.Drawing.Point(72, 14)
        Me.lblTab1Lizenzschluessel.Name = "lblTab1Lizenzschluessel"
        Me.lblTab1Lizenzschluessel.Size = New System.Drawing.Size(76, 18)
        Me.lblTab1Lizenzschluessel.TabIndex = 365
        Me.lblTab1Lizenzschluessel.Text = "Lizenzen:"
        '
        'butTab1Proxy
        '
        Appearance3.Image = My.Resources.butEinstellungen
        Appearance3.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance3.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.butTab1Proxy.Appearance = Appearance3
        Me.butTab1Proxy.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1Proxy.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1Proxy.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1Proxy.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab1Proxy.Location = New System.Drawing.Point(72, 242)
        Me.butTab1Proxy.Name = "butTab1Proxy"
        Me.butTab1Proxy.ShowFocusRect = False
        Me.butTab1Proxy.Size = New System.Drawing.Size(84, 42)
        Me.butTab1Proxy.TabIndex = 363
        Me.butTab1Proxy.Text = "Proxy"
        '
        'butTab1Weiter
        '
        Appearance4.Image = My.Resources.butWeiter
        Appearance4.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance4.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.butTab1Weiter.Appearance = Appearance4
        Me.butTab1Weiter.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab1Weiter.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab1Weiter.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab1Weiter.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab1Weiter.Location = New System.Drawing.Point(401, 242)
        Me.butTab1Weiter.Name = "butTab1Weiter"
        Me.butTab1Weiter.ShowFocusRect = False
        Me.butTab1Weiter.Size = New System.Drawing.Size(111, 42)
        Me.butTab1Weiter.TabIndex = 362
        Me.butTab1Weiter.Text = "Weiter"
        '
        'tabSeite02
        '
        Me.tabSeite02.Controls.Add(Me.lblTab2Produktgruppe)
        Me.tabSeite02.Controls.Add(Me.txtTab2Produktgruppe)
        Me.tabSeite02.Controls.Add(Me.butTab2Abbruch)
        Me.tabSeite02.Controls.Add(Me.lblTab2Lizenzkey)
        Me.tabSeite02.Controls.Add(Me.lblTab2Ort)
        Me.tabSeite02.Controls.Add(Me.txtTab2Ort)
        Me.tabSeite02.Controls.Add(Me.txtTab2Name)
        Me.tabSeite02.Controls.Add(Me.lblTab2Kundenname)
        Me.tabSeite02.Controls.Add(Me.txtTab2Lizenzkey)
        Me.tabSeite02.Controls.Add(Me.butTab2Aktivieren)
        Me.tabSeite02.Location = New System.Drawing.Point(-10000, -10000)
        Me.tabSeite02.Name = "tabSeite02"
        Me.tabSeite02.Size = New System.Drawing.Size(598, 308)
        '
        'lblTab2Produktgruppe
        '
        Appearance5.TextHAlignAsString = "Left"
        Me.lblTab2Produktgruppe.Appearance = Appearance5
        Me.lblTab2Produktgruppe.AutoSize = True
        Me.lblTab2Produktgruppe.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab2Produktgruppe.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab2Produktgruppe.Location = New System.Drawing.Point(72, 179)
        Me.lblTab2Produktgruppe.Name = "lblTab2Produktgruppe"
        Me.lblTab2Produktgruppe.Size = New System.Drawing.Size(123, 18)
        Me.lblTab2Produktgruppe.TabIndex = 376
        Me.lblTab2Produktgruppe.Text = "Produktgruppe:"
        '
        'txtTab2Produktgruppe
        '
        Me.txtTab2Produktgruppe.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab2Produktgruppe.Location = New System.Drawing.Point(72, 203)
        Me.txtTab2Produktgruppe.Name = "txtTab2Produktgruppe"
        Appearance6.FontData.ItalicAsString = "True"
        Appearance6.ForeColor = System.Drawing.Color.Silver
        Me.txtTab2Produktgruppe.NullTextAppearance = Appearance6
        Me.txtTab2Produktgruppe.ReadOnly = True
        Me.txtTab2Produktgruppe.Size = New System.Drawing.Size(439, 25)
        Me.txtTab2Produktgruppe.TabIndex = 375
        '
        'butTab2Abbruch
        '
        Appearance7.FontData.Name = "Verdana"
        Appearance7.Image = My.Resources.butAbbrechen
        Appearance7.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance7.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance7.TextHAlignAsString = "Center"
        Appearance7.TextVAlignAsString = "Middle"
        Me.butTab2Abbruch.Appearance = Appearance7
        Me.butTab2Abbruch.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab2Abbruch.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab2Abbruch.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab2Abbruch.Location = New System.Drawing.Point(72, 243)
        Me.butTab2Abbruch.Name = "butTab2Abbruch"
        Me.butTab2Abbruch.ShowFocusRect = False
        Me.butTab2Abbruch.Size = New System.Drawing.Size(107, 42)
        Me.butTab2Abbruch.TabIndex = 374
        Me.butTab2Abbruch.Text = "Abbrechen"
        '
        'lblTab2Lizenzkey
        '
        Appearance8.TextHAlignAsString = "Left"
        Me.lblTab2Lizenzkey.Appearance = Appearance8
        Me.lblTab2Lizenzkey.AutoSize = True
        Me.lblTab2Lizenzkey.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab2Lizenzkey.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab2Lizenzkey.Location = New System.Drawing.Point(72, 124)
        Me.lblTab2Lizenzkey.Name = "lblTab2Lizenzkey"
        Me.lblTab2Lizenzkey.Size = New System.Drawing.Size(84, 18)
        Me.lblTab2Lizenzkey.TabIndex = 373
        Me.lblTab2Lizenzkey.Text = "Lizenzkey:"
        '
        'lblTab2Ort
        '
        Appearance9.TextHAlignAsString = "Left"
        Me.lblTab2Ort.Appearance = Appearance9
        Me.lblTab2Ort.AutoSize = True
        Me.lblTab2Ort.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab2Ort.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab2Ort.Location = New System.Drawing.Point(72, 69)
        Me.lblTab2Ort.Name = "lblTab2Ort"
        Me.lblTab2Ort.Size = New System.Drawing.Size(34, 18)
        Me.lblTab2Ort.TabIndex = 372
        Me.lblTab2Ort.Text = "Ort:"
        '
        'txtTab2Ort
        '
        Me.txtTab2Ort.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab2Ort.Location = New System.Drawing.Point(72, 93)
        Me.txtTab2Ort.Name = "txtTab2Ort"
        Appearance10.FontData.ItalicAsString = "True"
        Appearance10.ForeColor = System.Drawing.Color.Silver
        Me.txtTab2Ort.NullTextAppearance = Appearance10
        Me.txtTab2Ort.ReadOnly = True
        Me.txtTab2Ort.Size = New System.Drawing.Size(439, 25)
        Me.txtTab2Ort.TabIndex = 371
        '
        'txtTab2Name
        '
        Me.txtTab2Name.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab2Name.Location = New System.Drawing.Point(72, 38)
        Me.txtTab2Name.Name = "txtTab2Name"
        Appearance11.FontData.ItalicAsString = "True"
        Appearance11.ForeColor = System.Drawing.Color.Silver
        Me.txtTab2Name.NullTextAppearance = Appearance11
        Me.txtTab2Name.ReadOnly = True
        Me.txtTab2Name.Size = New System.Drawing.Size(439, 25)
        Me.txtTab2Name.TabIndex = 370
        '
        'lblTab2Kundenname
        '
        Appearance12.TextHAlignAsString = "Left"
        Me.lblTab2Kundenname.Appearance = Appearance12
        Me.lblTab2Kundenname.AutoSize = True
        Me.lblTab2Kundenname.BackColorInternal = System.Drawing.Color.Transparent
        Me.lblTab2Kundenname.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTab2Kundenname.Location = New System.Drawing.Point(72, 14)
        Me.lblTab2Kundenname.Name = "lblTab2Kundenname"
        Me.lblTab2Kundenname.Size = New System.Drawing.Size(109, 18)
        Me.lblTab2Kundenname.TabIndex = 369
        Me.lblTab2Kundenname.Text = "Kundenname:"
        '
        'txtTab2Lizenzkey
        '
        Me.txtTab2Lizenzkey.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTab2Lizenzkey.Location = New System.Drawing.Point(72, 148)
        Me.txtTab2Lizenzkey.Name = "txtTab2Lizenzkey"
        Appearance13.FontData.ItalicAsString = "True"
        Appearance13.ForeColor = System.Drawing.Color.Silver
        Me.txtTab2Lizenzkey.NullTextAppearance = Appearance13
        Me.txtTab2Lizenzkey.ReadOnly = True
        Me.txtTab2Lizenzkey.Size = New System.Drawing.Size(439, 25)
        Me.txtTab2Lizenzkey.TabIndex = 368
        '
        'butTab2Aktivieren
        '
        Appearance14.Image = My.Resources.butNetzwerk
        Appearance14.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance14.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance14.TextHAlignAsString = "Left"
        Appearance14.TextVAlignAsString = "Middle"
        Me.butTab2Aktivieren.Appearance = Appearance14
        Me.butTab2Aktivieren.BackColorInternal = System.Drawing.Color.Transparent
        Me.butTab2Aktivieren.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.butTab2Aktivieren.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butTab2Aktivieren.ImageSize = New System.Drawing.Size(24, 24)
        Me.butTab2Aktivieren.Location = New System.Drawing.Point(363, 243)
        Me.butTab2Aktivieren.Name = "butTab2Aktivieren"
        Me.butTab2Aktivieren.ShowFocusRect = False
        Me.butTab2Aktivieren.Size = New System.Drawing.Size(148, 40)
        Me.butTab2Aktivieren.TabIndex = 366
        Me.butTab2Aktivieren.Text = "Deaktivieren"
        '
        'tabGesamt
        '
        Appearance15.BackColor = System.Drawing.Color.Transparent
        Appearance15.BackColor2 = System.Drawing.Color.Transparent
        Appearance15.BorderColor = System.Drawing.Color.Transparent
        Appearance15.BorderColor2 = System.Drawing.Color.Transparent
        Appearance15.BorderColor3DBase = System.Drawing.Color.Transparent
        Appearance15.FontData.BoldAsString = "True"
        Appearance15.FontData.Name = "Verdana"
        Appearance15.FontData.SizeInPoints = 10.0!
        Appearance15.ImageHAlign = Infragistics.Win.HAlign.Left
        Appearance15.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.tabGesamt.Appearance = Appearance15
        Me.tabGesamt.Controls.Add(Me.tabSeite01)
        Me.tabGesamt.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.tabGesamt.Controls.Add(Me.tabSeite02)
        Me.tabGesamt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGesamt.ImageSize = New System.Drawing.Size(32, 32)
        Me.tabGesamt.Location = New System.Drawing.Point(0, 100)
        Me.tabGesamt.Name = "tabGesamt"
        Me.tabGesamt.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.tabGesamt.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.tabGesamt.ShowToolTips = False
        Me.tabGesamt.Size = New System.Drawing.Size(600, 360)
        Me.tabGesamt.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.Flat
        Me.tabGesamt.TabCloseButtonVisibility = Infragistics.Win.UltraWinTabs.TabCloseButtonVisibility.Never
        Me.tabGesamt.TabIndex = 344
        Me.tabGesamt.TabPageMargins.Left = 0
        Appearance16.Image = My.Resources.butStep1
        UltraTab1.Appearance = Appearance16
        UltraTab1.Key = "Lizenzkey"
        UltraTab1.TabPage = Me.tabSeite01
        UltraTab1.Text = "Lizenz Auswahl Deaktivieren"
        Appearance17.Image = My.Resources.butStep2
        UltraTab2.Appearance = Appearance17
        UltraTab2.Key = "Aktivierung"
        UltraTab2.TabPage = Me.tabSeite02
        UltraTab2.Text = "Lizenz Deaktivierung"
        Me.tabGesamt.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.tabGesamt.TabSize = New System.Drawing.Size(0, 50)
        Me.tabGesamt.TabsPerRow = 2
        Me.tabGesamt.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2007
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(598, 308)
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(600, 100)
        Me.Panel1.TabIndex = 349
        '
        'frmLizenzAssistentLoeschen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.picBackgroundAssistent
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(600, 460)
        Me.Controls.Add(Me.tabGesamt)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmLizenzAssistentLoeschen"
        Me.Text = "MISALOR Reader - Lizenz Deaktivierung"
        Me.tabSeite01.ResumeLayout(False)
        Me.tabSeite01.PerformLayout()
        CType(Me.dgLizenzen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSeite02.ResumeLayout(False)
        Me.tabSeite02.PerformLayout()
        CType(Me.txtTab2Produktgruppe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTab2Ort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTab2Name, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTab2Lizenzkey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabGesamt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGesamt.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabGesamt As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents tabSeite01 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tabSeite02 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents butTab1Proxy As Infragistics.Win.Misc.UltraButton
    Friend WithEvents butTab1Weiter As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblTab1Lizenzschluessel As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblTab2Kundenname As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTab2Lizenzkey As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents butTab2Aktivieren As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtTab2Ort As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblTab2Lizenzkey As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblTab2Ort As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents butTab1Abbruch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgLizenzen As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents butTab2Abbruch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblTab2Produktgruppe As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtTab2Produktgruppe As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents timStart As System.Windows.Forms.Timer
    Friend WithEvents txtTab2Name As Infragistics.Win.UltraWinEditors.UltraTextEditor
End Class
